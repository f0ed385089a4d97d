Imports System.ComponentModel
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports Renlarex.OfficeLine.Engine.AdvancedSearch
Imports Renlarex.OfficeLine.Interop71

Namespace Interop71
	''' <summary>
	''' Mit dieser Klasse soll eine Suchdefinition ermittelt werden.
	''' </summary>
	''' <remarks>
	''' Mit der Methode "Create" wird eine Suchdefinition auf Basis einer Klasse und einem Benutzername ermittelt. Die Felder der Suchdefinition können
	''' ausgelesen und verändert werden. Verweise auf die Felder sind immer
	''' dynamisch, d. h. nach der Änderung von einem Feldwert kann sofort von einem anderen Ort darauf zugegriffen werden.
	''' </remarks>
	<Guid("1a2fc150-7c25-4e7b-b5ac-16af96697ee9"), ProgId("OLSysIInterop71.AdvancedSearchDef"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(OLSysIInterop71._AdvancedSearchDef))>
    Public Class AdvancedSearchDefinition
		Implements OLSysIInterop71.AdvancedSearchDef

		''' <summary>
		''' The engine definition being wrapped. Only a bCreate that succeeds replaces it; a failed
		''' bCreate leaves the previous definition in place.
		''' </summary>
		Private _realObject As Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchDefinition

		''' <summary>
		''' Written only in the failure path of bCreate. Nothing in this class resets it.
		''' </summary>
		Private _errorMessage As String = String.Empty

		''' <summary>
		''' Erstelle eine neue Definition.
		''' </summary>
		Public Sub New()
        ' COM activation needs a public parameterless constructor. Starting with an empty engine
        ' definition lets Fields be read before bCreate.
        _realObject = New Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchDefinition()
		End Sub

		''' <summary>
		''' Erstelle einen <see cref="AdvancedSearchDefinition" /> auf Basis einer Realen.
		''' </summary>
		''' <param name="realObject">Reale Suchdefinition welche vom Provider bereitgestellt wurde.</param>
		Public Sub New(ByVal realObject As Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchDefinition)
			' Keeps the given reference, so field changes made through this wrapper are seen by
			' every other holder of the same engine definition.
			_realObject = realObject
		End Sub

		''' <summary>
		''' Gib die reale Suchdefinition welche von einen <see cref="IAdvancedSearchDefinitionProvider" /> bereitgestellt wurde zurück.
		''' </summary>
		<ComVisible(False)>
		Public ReadOnly Property GetRealObject As Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchDefinition
			Get
				' Hidden from COM. Other wrappers in this layer use it to unwrap a definition
				' passed back in from a client.
				Return _realObject
			End Get
		End Property

		''' <summary>
		''' Gib dir letzte Fehlermeldung zurück.
		''' </summary>
		Public ReadOnly Property sError As String Implements OLSysIInterop71._AdvancedSearchDef.sError
			Get
				Return _errorMessage
			End Get
		End Property

		''' <summary>
		''' Erstelle eine neue Suchdefinition von einem <see cref="IAdvancedSearchDefinitionProvider" />.
		''' </summary>
		''' <param name="oMandant">Mandant in welchen sich die Suchdefinition befindet.</param>
		''' <param name="sClass">Zu suchende Klasse.</param>
		''' <param name="sApplicationID">Aktuelle Oberflächenkennzeichnung.</param>
		''' <returns>
		''' True wenn die Definition erfolgreich erstellt wurde, ansonsten False und im <see cref="AdvancedSearchDefinition.sError" />
		''' ist die Fehlermeldung.
		''' </returns>
		Public Function bCreate(ByVal oMandant As OLSysIInterop71.Mandant, ByVal sClass As String, ByRef sApplicationID As String) As Boolean Implements OLSysIInterop71._AdvancedSearchDef.bCreate
			' A null Mandant is checked outside the Try, so it throws ArgumentNullException (name
			' "oMandant", read by reflection) instead of returning False.
			If oMandant Is Nothing Then Throw New ArgumentNullException(System.Reflection.MethodBase.GetCurrentMethod().GetParameters()(0).Name)

            Renlarex.Core.Tools.COMInteropHelper.HandleString(sClass)
            Renlarex.Core.Tools.COMInteropHelper.HandleString(sApplicationID)

			Try
				' oMandant must be this layer's Mandant wrapper. Because the cast is inside the
				' Try, a foreign implementation turns into False with the cast message in sError.
				Dim defProvider As IAdvancedSearchDefinitionProvider = New AdvancedSearchDefinitionProvider(DirectCast(oMandant, Mandant).GetRealObject)
				' _realObject is assigned only after GetDefinition returns. An exception leaves
				' the earlier definition untouched.
				_realObject = defProvider.GetDefinition(sClass, oMandant.oBenutzer.sName, sApplicationID)
			Catch ex As Exception
				_errorMessage = ex.Message
				Return False
			End Try

			Return True
		End Function

		''' <summary>
		''' Gib die einzelnen Felder welche sich in der Suchdefinition befinden zurück.
		''' </summary>
		''' <value>
		''' Alle Felder welche sich in der Suchdefinition befinden.
		''' </value>
		Public ReadOnly Property Fields As OLSysIInterop71.AdvancedSearchFields Implements OLSysIInterop71._AdvancedSearchDef.Fields
			Get
				' Returns Nothing, not an empty collection, when the engine definition has no
				' fields. Each read builds a new wrapper over the same engine collection.
				If _realObject.Fields Is Nothing Then Return Nothing
				Return New AdvancedSearchFields(_realObject.Fields)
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
		  (ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._AdvancedSearchDef.vntUniversal71
			' No function code is handled; every call raises error 5.
			Select Case lFunction
				Case Else
					Err.Raise(5, "OLSysIInterop71._AdvancedSearchDef(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")

			End Select
			Return Nothing
		End Function
	End Class
End Namespace
