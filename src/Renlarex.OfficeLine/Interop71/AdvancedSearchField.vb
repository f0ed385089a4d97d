Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports Renlarex.OfficeLine.Interop71

Namespace Interop71
''' <summary>
''' Thin wrapper. Every property reads the engine field live and nothing is cached, so values always
''' reflect the current engine state.
''' </summary>
<Guid("bfa3b033-cb3c-4e80-99ad-0846558d670f"), ProgId("OLSysIInterop71.AdvancedSearchField"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(OLSysIInterop71._AdvancedSearchField))>
Public Class AdvancedSearchField
	Implements OLSysIInterop71.AdvancedSearchField

	Private _realObject As Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchField

	Public Sub New()
		' Parameterless constructor for COM activation. It creates a standalone engine field that
		' belongs to no collection or definition.
		_realObject = New Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchField()
	End Sub

	Public Sub New(ByVal realObject As Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchField)
		' Keeps the engine field by reference. Setting bActive therefore changes the field inside
		' the definition it came from.
		_realObject = realObject
	End Sub

	''' <summary>
	''' Gib zurück ob das Feld aktiv ist bzw. gesetzt werden soll oder ob es abgewählt werden soll.
	''' </summary>
	''' <value>Gib den Wert zurück.</value>
	Public Property bActive As Boolean Implements OLSysIInterop71._AdvancedSearchField.bActive
		Get
			Return _realObject.Active
		End Get
		Set(ByVal value As Boolean)
			' bActive is the only writable property; every other field value is read-only through
			' COM.
			_realObject.Active = value
		End Set
	End Property

	''' <summary>
	''' Klasse welche das Feld besitzt.
	''' </summary>
	''' <value>Gib den Wert zurück.</value>
	Public ReadOnly Property sClassName As String Implements OLSysIInterop71._AdvancedSearchField.sClassName
		Get
			Return _realObject.ClassName
		End Get
	End Property

	''' <summary>
	''' Beschreibung des Feldes.
	''' </summary>
	Public ReadOnly Property sDescription As String Implements OLSysIInterop71._AdvancedSearchField.sDescription
		Get
			Return _realObject.Description
		End Get
	End Property

	''' <summary>
	''' Beschreibung des Bereichs.
	''' </summary>
	Public ReadOnly Property sDomainDescription As String Implements OLSysIInterop71._AdvancedSearchField.sDomainDescription
		Get
			Return _realObject.DomainDescription
		End Get
	End Property

	''' <summary>
	''' Kennzeichen, welches das Feld beschreibt.
	''' </summary>
	''' <value>Gib das Feldkennzeichen zurück.</value>
	Public ReadOnly Property sLocator As String Implements OLSysIInterop71._AdvancedSearchField.sLocator
		Get
			Return _realObject.Locator
		End Get
	End Property

	''' <summary>
	''' Gib den Namen des Feldes zurück.
	''' </summary>
	Public ReadOnly Property sName As String Implements OLSysIInterop71._AdvancedSearchField.sName
		Get
			Return _realObject.Name
		End Get
	End Property

	''' <summary>
	''' Universale Funktion für die Versionsunabhängigkeit.
	''' </summary>
	''' <param name="lFunction">Intern gemapptes Funktionskennzeichen</param>
	''' <param name="vntParams">Funktionsparameter gemäss Funktionskennzeichen</param>
	''' <returns>Rückgabe nach Funktionskennzeichen</returns>
	''' <remarks>in Klasen siehe OLEngineX.vntUniversal71</remarks>
	<MethodImpl(MethodImplOptions.NoInlining Or MethodImplOptions.NoOptimization)>
	Public Function vntUniversal71 _
	  (ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._AdvancedSearchField.vntUniversal71
		' No function code is handled; every call raises error 5.
		Select Case lFunction
			Case Else
				Err.Raise(5, "OLSysIInterop71._AdvancedSearchField(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")

		End Select
		Return Nothing
	End Function

End Class
End Namespace
