' Lets COM clients read and edit the DCM definition lists held by a DcmDefinitionManager. OLDCMDef
' is a plain holder of definition values whose string setters pass through HandleString.
' OLDCMDefLists copies these values field by field between the holders and the engine's
' DcmDefinition entries, in both directions. A list is selected either by a customizing name or by
' a DCMDefListID cast to DcmDefinitionManager.DcmListId. Create loads the definition file into the
' manager, adds and deletes change only the loaded lists, and SaveFile writes the lists back and
' then reloads DcmDispatcher.Instance.
Imports System.Runtime.InteropServices
Imports Renlarex.OfficeLine.Shared.Customizing
Imports Renlarex.Core

Namespace Interop80
<ProgId("OLSysIInterop80.OLDCMDef"), Guid("e5a3694e-7a39-46cb-a8e4-566669b244e0"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(OLSysIInterop80._OLDCMDef))> _
Public Class OLDCMDef
    Implements OLSysIInterop80.OLDCMDef

    ''' <summary>
    ''' These are the backing fields for the COM properties. The constructor sets every string to
    ''' empty rather than leaving it Nothing.
    ''' </summary>
    Private _name As String
    Private _class As String
    Private _description As String
    Private _priority As Integer
    ''' <summary>
    ''' Starts as olLibraryModelCom. _priority and _checkAssemblyVersion keep their defaults of 0
    ''' and False.
    ''' </summary>
    Private _libraryModel As OLSysIInterop80.LibraryModelTyp
    Private _assemblyIdentifier As String
    Private _checkAssemblyVersion As Boolean

    Public Sub New()
        Me._name = String.Empty
        Me._class = String.Empty
        Me._description = String.Empty
        Me._assemblyIdentifier = String.Empty
        Me._libraryModel = OLSysIInterop80.LibraryModelTyp.olLibraryModelCom
    End Sub

    Public Property sName() As String Implements OLSysIInterop80.OLDCMDef.sName
        Get
            Return Me._name
        End Get
        Set(ByVal value As String)
            ' Each string setter runs its value through HandleString before storing it. lPrio,
            ' lLibraryModel and bCheckAssemblyVersion are stored exactly as given.
            Call Tools.COMInteropHelper.HandleString(value)
            Me._name = value
        End Set
    End Property

    Public Property sClass() As String Implements OLSysIInterop80.OLDCMDef.sClass
        Get
            Return Me._class
        End Get
        Set(ByVal value As String)
            Call Tools.COMInteropHelper.HandleString(value)
            Me._class = value
        End Set
    End Property

    Public Property lPrio() As Integer Implements OLSysIInterop80.OLDCMDef.lPrio
        Get
            Return Me._priority
        End Get
        Set(ByVal value As Integer)
            Me._priority = value
        End Set
    End Property

    Public Property sDescription() As String Implements OLSysIInterop80.OLDCMDef.sDescription
        Get
            Return Me._description
        End Get
        Set(ByVal value As String)
            Call Tools.COMInteropHelper.HandleString(value)
            Me._description = value
        End Set
    End Property

    Public Property lLibraryModel() As OLSysIInterop80.LibraryModelTyp Implements OLSysIInterop80.OLDCMDef.lLibraryModel
        Get
            Return Me._libraryModel
        End Get
        Set(ByVal value As OLSysIInterop80.LibraryModelTyp)
            Me._libraryModel = value
        End Set
    End Property

    Public Property sAssemblyIdentifier() As String Implements OLSysIInterop80.OLDCMDef.sAssemblyIdentifier
        Get
            Return Me._assemblyIdentifier
        End Get
        Set(ByVal value As String)
            Call Tools.COMInteropHelper.HandleString(value)
            Me._assemblyIdentifier = value
        End Set
    End Property

    Public Property bCheckAssemblyVersion() As Boolean Implements OLSysIInterop80.OLDCMDef.bCheckAssemblyVersion
        Get
            Return Me._checkAssemblyVersion
        End Get
        Set(ByVal value As Boolean)
            Me._checkAssemblyVersion = value
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing for every lFunction value, whereas the AdvancedSearch wrappers raise error 5
    ''' instead.
    ''' </summary>
    Public Function vntUniversal80(lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop80.OLDCMDef.vntUniversal80
        Return Nothing
    End Function

End Class

<ComDefaultInterface(GetType(OLSysIInterop80._OLDCMDefLists)), ClassInterface(ClassInterfaceType.None), ProgId("OLSysIInterop80.OLDCMDefLists"), Guid("3dbe8187-3849-4668-8537-5ecba0b4fe05")> _
Public Class OLDCMDefLists
    Implements OLSysIInterop80.OLDCMDefLists

    ''' <summary>
    ''' Each OLDCMDefLists instance creates its own manager, which stays empty of file content until
    ''' Create calls LoadFile.
    ''' </summary>
    Private _dcmDefinitionLists As DcmDefinitionManager

    Public Sub New()

        Me._dcmDefinitionLists = New DcmDefinitionManager

    End Sub

    Function bAddDCMDefCustomizing(ByVal sDCMDefListName As String, ByVal oDCMDef As OLSysIInterop80.OLDCMDef) As Boolean Implements OLSysIInterop80.OLDCMDefLists.bAddDCMDefCustomizing

        Call Tools.COMInteropHelper.HandleString(sDCMDefListName)
        ' Customizing lists are looked up by name. The add itself is shared with bAddDCMDef
        ' through bAddDCMDefInternal.
        Return OLDCMDefLists.bAddDCMDefInternal(Me._dcmDefinitionLists.Item(sDCMDefListName), oDCMDef)

    End Function

    Function bAddDCMDef(ByVal lDCMDefListID As OLSysIInterop80.DCMDefListID, ByVal oDCMDef As OLSysIInterop80.OLDCMDef) As Boolean Implements OLSysIInterop80.OLDCMDefLists.bAddDCMDef

        ' The COM enum is converted to the engine's DcmListId by numeric value, so the two enums
        ' must keep matching numbers.
        Return OLDCMDefLists.bAddDCMDefInternal(Me._dcmDefinitionLists.Item(CType(lDCMDefListID, DcmDefinitionManager.DcmListId)), oDCMDef)

    End Function

    Function bDeleteDCMDefCustomizing(ByVal sDCMDefListName As String, ByVal sDCMDefName As String) As Boolean Implements OLSysIInterop80.OLDCMDefLists.bDeleteDCMDefCustomizing

        Call Tools.COMInteropHelper.HandleString(sDCMDefListName)
        Call Tools.COMInteropHelper.HandleString(sDCMDefName)
        ' Returns Remove's own Boolean unchanged. No check is made here on whether the name
        ' exists.
        Return Me._dcmDefinitionLists.Item(sDCMDefListName).Remove(sDCMDefName)

    End Function

    Function bDeleteDCMDef(ByVal lDCMDefListID As OLSysIInterop80.DCMDefListID, ByVal sDCMDefName As String) As Boolean Implements OLSysIInterop80.OLDCMDefLists.bDeleteDCMDef

        Call Tools.COMInteropHelper.HandleString(sDCMDefName)
        Return Me._dcmDefinitionLists.Item(CType(lDCMDefListID, DcmDefinitionManager.DcmListId)).Remove(sDCMDefName)

    End Function

    Function colGetDCMDefListCustomizing(ByVal sDCMDefListName As String) As OLSysIInterop80.OLDCMDefCollection Implements OLSysIInterop80.OLDCMDefLists.colGetDCMDefListCustomizing

        Call Tools.COMInteropHelper.HandleString(sDCMDefListName)
        ' The returned collection holds new, detached copies. Changing those OLDCMDef objects does
        ' not alter the list, so changes must go through the add and delete methods.
        Return OLDCMDefLists.colGetDCMDefList(Me._dcmDefinitionLists.Item(sDCMDefListName))

    End Function

    Function colGetDCMDefList(ByVal lDCMDefListID As OLSysIInterop80.DCMDefListID) As OLSysIInterop80.OLDCMDefCollection Implements OLSysIInterop80.OLDCMDefLists.colGetDCMDefList

        Return OLDCMDefLists.colGetDCMDefList(Me._dcmDefinitionLists.Item(CType(lDCMDefListID, DcmDefinitionManager.DcmListId)))

    End Function

    Sub Create() Implements OLSysIInterop80.OLDCMDefLists.Create

        ' Loads the definition file into the manager. Call this before reading or editing lists so
        ' that they hold the file's entries.
        Me._dcmDefinitionLists.LoadFile()

    End Sub

    Sub SaveFile() Implements OLSysIInterop80.OLDCMDefLists.SaveFile

        Me._dcmDefinitionLists.SaveFile()
        ' The reload runs after SaveFile, so it starts only once the new content has been written.
        DcmDispatcher.Instance.Reload()

    End Sub

    Private Shared Function colGetDCMDefList(ByVal DCMDefList As Renlarex.OfficeLine.Shared.Customizing.DcmDefinitionList) As OLSysIInterop80.OLDCMDefCollection

        Dim colOLDCMDefCollection As Renlarex.OfficeLine.Interop80.OLDCMDefCollection = New OLDCMDefCollection
        Dim oOLDCMDef As Renlarex.OfficeLine.Interop80.OLDCMDef

        ' Each engine entry becomes a fresh OLDCMDef. TypeName maps to sClass and CheckVersion to
        ' bCheckAssemblyVersion, and the string values also pass through the HandleString setters.
        For Each dcm As DcmDefinition In DCMDefList

            oOLDCMDef = New OLDCMDef
            oOLDCMDef.sName = dcm.Name
            oOLDCMDef.lPrio = dcm.Priority
            oOLDCMDef.sClass = dcm.TypeName
            oOLDCMDef.sDescription = dcm.Description
            oOLDCMDef.lLibraryModel = dcm.LibraryModel
            oOLDCMDef.sAssemblyIdentifier = dcm.AssemblyIdentifier
            oOLDCMDef.bCheckAssemblyVersion = dcm.CheckVersion
            colOLDCMDefCollection.Add(oOLDCMDef)

        Next

        Return colOLDCMDefCollection

    End Function

    Private Shared Function bAddDCMDefInternal(ByVal sDCMDefList As Renlarex.OfficeLine.Shared.Customizing.DcmDefinitionList, ByVal oDCMDef As OLSysIInterop80.OLDCMDef) As Boolean

        Dim bReturn As Boolean = False
        ' InsertNew receives only the name and the priority. If it returns Nothing, the add ends
        ' with False before any other field is copied.
        Dim dcm As DcmDefinition = sDCMDefList.InsertNew(oDCMDef.sName, oDCMDef.lPrio)

        If dcm Is Nothing Then

            Return bReturn

        End If

        ' The remaining values are copied onto the new entry only after InsertNew has succeeded.
        ' They stay in the loaded list until SaveFile writes it.
        dcm.TypeName = oDCMDef.sClass
        dcm.Description = oDCMDef.sDescription
        dcm.LibraryModel = oDCMDef.lLibraryModel
        dcm.AssemblyIdentifier = oDCMDef.sAssemblyIdentifier
        dcm.CheckVersion = oDCMDef.bCheckAssemblyVersion

        bReturn = True

        Return bReturn

    End Function

    ''' <summary>
    ''' Like OLDCMDef, this returns Nothing for every lFunction value instead of raising an error.
    ''' </summary>
    Public Function vntUniversal80(lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop80.OLDCMDefLists.vntUniversal80
        Return Nothing
    End Function

End Class
End Namespace
