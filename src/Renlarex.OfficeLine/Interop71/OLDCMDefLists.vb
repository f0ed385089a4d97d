Imports System.ComponentModel
Imports System.Runtime.InteropServices

Imports Renlarex.OfficeLine.Shared
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Shared.Customizing
Namespace Interop71

''' <summary>
''' COM entry point for reading and changing the customizing module lists. Changes are kept in
''' memory until SaveFile.
''' </summary>
<ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(OLSysIInterop71._OLDCMDefLists)), ProgId("OLSysIInterop71.OLDCMDefLists"),
 Guid("9b3c7a89-aaf0-4bd5-87ee-fef3abe87b59")>
Public Class OLDCMDefLists
	Implements OLSysIInterop71.OLDCMDefLists


	''' <summary>
	''' Each instance owns its own manager. Call Create before reading or changing anything,
	''' otherwise the lists hold only the manager's initial state.
	''' </summary>
	Private _dcmDefinitionLists As New DcmDefinitionManager

	''' <summary>
	''' Liste von zusätzlichen DCM-Modulen hinzufügen.
	''' </summary>
	''' <param name="sDCMDefListName">Name der Customizing-Liste</param>
	''' <param name="oDCMDef"><see cref="OLDCMDef" /> Objekt welches der Liste hinzugefügt werden soll.</param>
    Public Function bAddDCMDefCustomizing(ByVal sDCMDefListName As String, ByVal oDCMDef As OLSysIInterop71.OLDCMDef) As Boolean Implements OLSysIInterop71._OLDCMDefLists.bAddDCMDefCustomizing
        Renlarex.Core.Tools.COMInteropHelper.HandleString(sDCMDefListName)

        ' The list is chosen by customizing name; what an unknown name yields is decided by the
        ' manager's indexer.
        Return bAddDCMDefInternal(_dcmDefinitionLists(sDCMDefListName), oDCMDef)
    End Function

    Public Function bAddDCMDef(ByVal lDCMDefListID As OLSysIInterop71.DCMDefListID, ByVal oDCMDef As OLSysIInterop71.OLDCMDef) As Boolean Implements OLSysIInterop71._OLDCMDefLists.bAddDCMDef
        ' Same as the name-based overload, but the list is chosen by its enum ID.
        Return bAddDCMDefInternal(_dcmDefinitionLists(lDCMDefListID), oDCMDef)
    End Function

    ''' <summary>
    ''' Liste von benutzerdefinierten DCM-Modulen löschen.
    ''' </summary>
    ''' <param name="sDCMDefListName">Name der Customizing-Liste</param>
    ''' <param name="sDCMDefName">Name des DCM-Modules welcher entfernt werden soll.</param>
    ''' <returns>True wenn erfolgreich, False wenn der Eintrag nicht vorhanden ist.</returns>
    Public Function bDeleteDCMDefCustomizing(ByVal sDCMDefListName As String, ByVal sDCMDefName As String) As Boolean Implements OLSysIInterop71._OLDCMDefLists.bDeleteDCMDefCustomizing
        Renlarex.Core.Tools.COMInteropHelper.HandleString(sDCMDefListName)
        Renlarex.Core.Tools.COMInteropHelper.HandleString(sDCMDefName)

        ' Returns Remove's result directly, which per the summary is False when the entry does not
        ' exist.
        Return _dcmDefinitionLists(sDCMDefListName).Remove(sDCMDefName)
    End Function

    Public Function bDeleteDCMDef(ByVal lDCMDefListID As OLSysIInterop71.DCMDefListID, ByVal sDCMDefName As String) As Boolean Implements OLSysIInterop71._OLDCMDefLists.bDeleteDCMDef
        Renlarex.Core.Tools.COMInteropHelper.HandleString(sDCMDefName)

        Return _dcmDefinitionLists(lDCMDefListID).Remove(sDCMDefName)
    End Function

    ''' <summary>
    ''' Liste von benutzerdefinierten DCM-Modulen auslesen.
    ''' </summary>
    ''' <param name="sDCMDefListName">Name der Customizing-Liste</param>
    ''' <returns>Liste von <see cref="OLDCMDef" /> Objekten</returns>
    Public Function colGetDCMDefListCustomizing(ByVal sDCMDefListName As String) As OLSysIInterop71.OLDCMDefCollection Implements OLSysIInterop71._OLDCMDefLists.colGetDCMDefListCustomizing
        Renlarex.Core.Tools.COMInteropHelper.HandleString(sDCMDefListName)

        Return colGetDCMDefList(_dcmDefinitionLists(sDCMDefListName))
    End Function

    Public Function colGetDCMDefList(ByVal lDCMDefListID As OLSysIInterop71.DCMDefListID) As OLSysIInterop71.OLDCMDefCollection Implements OLSysIInterop71._OLDCMDefLists.colGetDCMDefList
        Return colGetDCMDefList(_dcmDefinitionLists(lDCMDefListID))
    End Function

    ''' <summary>
    ''' Lese die definierten DCM-Module ein.
    ''' </summary>
    Public Sub Create() Implements OLSysIInterop71._OLDCMDefLists.Create
        ' Loads the lists from the file into this instance's manager.
        _dcmDefinitionLists.LoadFile()
    End Sub

    ''' <summary>
    ''' Schreibe die DCM-Informationen in die Datei und aktualisiere die Infozentrale
    ''' </summary>
    Public Sub SaveFile() Implements OLSysIInterop71._OLDCMDefLists.SaveFile
        ' The Infozentrale is reloaded only after SaveFile returns. If saving throws, no reload
        ' happens.
        _dcmDefinitionLists.SaveFile()

        ' Aktualisiere Infozentrale
        DcmDispatcher.Instance.Reload()
    End Sub

    Private Shared Function colGetDCMDefList(ByVal DCMDefList As DcmDefinitionList) As OLSysIInterop71.OLDCMDefCollection
        ' Builds a snapshot. Each OLDCMDef is a copy of the values, so editing it does not change
        ' the list; use the add and delete methods for that.
        Dim vbCollection As New OLDCMDefCollection
        For Each o As DcmDefinition In DCMDefList
            Dim colItem As New OLDCMDef
			colItem.sName = o.Name
			colItem.lPrio = o.Priority
			colItem.sClass = o.TypeName
			colItem.sDescription = o.Description
            colItem.lLibraryModel = o.LibraryModel
            colItem.sAssemblyIdentifier = o.AssemblyIdentifier
            colItem.bCheckAssemblyVersion = o.CheckVersion

			vbCollection.Add(colItem)
		Next

		Return vbCollection
	End Function

	''' <summary>
	''' oDCMDef is read only through its COM interface, so any implementation is accepted. Nothing
	''' throws NullReferenceException on the first property read.
	''' </summary>
	Private Shared Function bAddDCMDefInternal(ByVal sDCMDefList As DcmDefinitionList, ByVal oDCMDef As OLSysIInterop71.OLDCMDef) As Boolean
		Dim bRetVal As Boolean = False
        ' Insertion by name and priority comes first. The remaining fields are set afterwards on
        ' the entry that is already in the list.
        Dim newEntry As DcmDefinition = sDCMDefList.InsertNew(oDCMDef.sName, oDCMDef.lPrio)
		If newEntry Is Nothing Then
			' raus wenn nicht erzeugt
			Exit Function
		End If

		newEntry.TypeName = oDCMDef.sClass
		newEntry.Description = oDCMDef.sDescription
        newEntry.LibraryModel = oDCMDef.lLibraryModel
        newEntry.AssemblyIdentifier = oDCMDef.sAssemblyIdentifier
        newEntry.CheckVersion = oDCMDef.bCheckAssemblyVersion

		' True only when InsertNew produced an entry; the early exit above leaves bRetVal False.
		bRetVal = True
		Return bRetVal
	End Function

    ''' <summary>
    ''' Universale Funktion für die Versionsunabhängigkeit.
    ''' </summary>
    ''' <param name="lFunction">Intern gemapptes Funktionskennzeichen</param>
    ''' <param name="vntParams">Funktionsparameter gemäss Funktionskennzeichen</param>
    ''' <returns>Rückgabe nach Funktionskennzeichen</returns>
    ''' <remarks>in Klasen siehe OLEngineX.vntUniversal71</remarks>
    Public Function vntUniversal71 _
        (ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._OLDCMDefLists.vntUniversal71
		' Returns Nothing for every function code and raises no error.
		Return Nothing
	End Function
End Class
End Namespace
