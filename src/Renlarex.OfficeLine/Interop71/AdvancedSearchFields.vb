Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Imports Renlarex.OfficeLine.Engine.AdvancedSearch

Namespace Interop71
''' <summary>
''' COM collection over the engine field collection. The Get* overrides below give the base class
''' the engine list, enumerator and name lookup it works on.
''' </summary>
<Guid("8a640c4e-7125-427f-983a-514ea58820a6"), ProgId("OLSysIInterop71.AdvancedSearchFields"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(OLSysIInterop71._AdvancedSearchFields))>
Public Class AdvancedSearchFields
	Inherits VBCollectionBase(Of AdvancedSearchField, Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchField)
	Implements OLSysIInterop71.AdvancedSearchFields

	''' <summary>
	''' The wrapped engine field collection.
	''' </summary>
	Private _realObject As AdvancedSearchFieldCollection

	''' <summary>
	''' Parameterless constructor for COM activation. It starts with an empty engine collection that
	''' belongs to no definition.
	''' </summary>
	Public Sub New()
		_realObject = New AdvancedSearchFieldCollection()
	End Sub

	Public Sub New(ByVal realObject As AdvancedSearchFieldCollection)
		' Wraps by reference, so items reached through this collection act on the definition's own
		' fields.
		_realObject = realObject
	End Sub

	''' <summary>
	''' Führung eines Enumerator auf der Auflistung.
	''' </summary>
	Public Function GetEnumerator() As System.Collections.IEnumerator Implements OLSysIInterop71._AdvancedSearchFields.GetEnumerator
		' Both enumerators delegate to the base class, so For Each over COM and over IEnumerable
		' yield the same sequence.
		Return MyBase.GetEnumerator()
	End Function

	''' <summary>
	''' Führung eines Enumerator auf der Auflistung.
	''' </summary>
	Public Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
		Return MyBase.GetEnumerator()
	End Function

	''' <summary>
	''' Gib die Anzahl enthaltener Felder zurück.
	''' </summary>
	Public Overloads Function lCount() As Integer Implements OLSysIInterop71._AdvancedSearchFields.lCount
		' Count comes from the base class, which counts the engine list returned by GetRealList.
		Return nCount()
	End Function

	''' <summary>
	''' Zugriff auf einzelne Feldwerte, basierend auf die Tabelle.
	''' </summary>
	''' <param name="index">Index als String, welches das Feld erklärt</param>
	Public Overloads ReadOnly Property oItem(ByVal index As Object) As OLSysIInterop71.AdvancedSearchField Implements OLSysIInterop71._AdvancedSearchFields.oItem
		Get
			' index is passed on unchanged to the base default property. String keys are resolved
			' through GetRealItem.
			Return Me(index)
		End Get
	End Property

	''' <summary>
	''' Führung eines Enumerator auf der Auflistung.
	''' </summary>
	Protected Overrides ReadOnly Property GetRealEnumerator As Global.System.Collections.IEnumerator
		Get
			Return _realObject.GetEnumerator()
		End Get
	End Property

	''' <summary>
	''' Zugriff auf einzelne Feldwerte, basierend auf die Tabelle.
	''' </summary>
	''' <param name="key">Schlüssel als String, welches das Feld erklärt</param>
	Protected Overrides ReadOnly Property GetRealItem(ByVal key As String) As Engine.AdvancedSearch.AdvancedSearchField
		Get
			' The key gets the COM string handling before the name lookup. What an unknown name
			' yields is decided by GetFieldByName.
			Renlarex.Core.Tools.COMInteropHelper.HandleString(key)
			Return _realObject.GetFieldByName(key)
		End Get
	End Property

	''' <summary>
	''' Gib die zugrundeliegende List zurück.
	''' </summary>
	Protected Overrides ReadOnly Property GetRealList As System.Collections.Generic.IList(Of Engine.AdvancedSearch.AdvancedSearchField)
		Get
			Return _realObject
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
	  (ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._AdvancedSearchFields.vntUniversal71
		' No function code is handled; every call raises error 5.
		Select Case lFunction
			Case Else
				Err.Raise(5, "OLSysIInterop71._AdvancedSearchFields(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")

		End Select
		Return Nothing
	End Function
End Class
End Namespace
