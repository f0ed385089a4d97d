' Exposes a Renlarex.OfficeLine.Security.OLSecurity to COM clients through the OLSysIInterop70
' interfaces, and forwards each call to the single real object held in _realObject. Strings from
' COM go through COMInteropHelper before they reach the real object. Wrapper arguments passed in
' are unwrapped through their GetRealObject property. Child collections are handed out as wrapper
' objects cached in fields, so repeated reads return the same COM object while the underlying
' collection is not Nothing. When the real object raises UserGroupsLoaded, the cached user and
' group wrappers are rebuilt and AfterLoadUserGroups is then raised to COM event sinks.
Imports System.Runtime.InteropServices
Imports Renlarex.OfficeLine.Internal
Imports Renlarex.OfficeLine.Data.Devices.Security
Imports Renlarex.OfficeLine.Data.Devices.Main
Imports Renlarex.OfficeLine.Data.Devices.Global
Imports Renlarex.OfficeLine.Data.Devices.Application
Imports Renlarex.OfficeLine.Data.Config.Provider
Imports Renlarex.OfficeLine.Core
Imports Renlarex.OfficeLine.Data.Main
Imports Renlarex.OfficeLine.Data.Entities.Main
Imports Renlarex.OfficeLine.Security
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.OfficeLine.Data.Devices.HR
Imports Renlarex.OfficeLine.Client.Callback
Imports Renlarex.Core.Tools

Namespace Interop70
<ComSourceInterfaces(GetType(OLSysIInterop70.__OLSecurity)), _
ClassInterface(ClassInterfaceType.None), _
ComDefaultInterface(GetType(OLSysIInterop70._OLSecurity)), _
ProgId("OLSysIInterop70.OLSecurity"), _
Guid("487b21fa-8f88-4806-91f9-1582111c99a5")> _
Partial Public Class OLSecurity
    Implements OLSysIInterop70.OLSecurity

    ''' <summary>
    ''' Declared WithEvents so that assigning it in either constructor hooks
    ''' _realObject_UserGroupsLoaded. The Friend constructor stores a reference to an existing real
    ''' object, so this wrapper and its creator act on the same instance.
    ''' </summary>
    Private WithEvents _realObject As Renlarex.OfficeLine.Security.OLSecurity

    Public Sub New()
        MyBase.New()
        _realObject = New Renlarex.OfficeLine.Security.OLSecurity()
    End Sub

    Friend Sub New(ByVal realObject As Renlarex.OfficeLine.Security.OLSecurity)
        MyBase.New()
        Me._realObject = realObject
    End Sub


    ''' <summary>
    ''' Hidden from COM. Other wrappers in this assembly use it to unwrap an instance, as
    ''' bCreateForAzure does with oSecurity.
    ''' </summary>
    <ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.OLSecurity
        Get
            Return _realObject
        End Get
    End Property

    ''' <summary>
    ''' Same as bCreateForAzure with no master data source, so Create receives Nothing as its master
    ''' device.
    ''' </summary>
    Public Function bCreate(ByVal oDS As OLSysIInterop70.OLDataSource, Optional ByVal oSecurity As OLSysIInterop70.OLSecurity = Nothing, Optional ByVal oAccessProject As Object = Nothing) As Boolean Implements OLSysIInterop70.OLSecurity.bCreate
        Return bCreateForAzure(oDS, Nothing, oSecurity, oAccessProject)
    End Function

    Public Function bCreateForAzure(ByVal oDS As OLSysIInterop70.OLDataSource, ByVal oDSMaster As OLSysIInterop70.OLDataSource, Optional ByVal oSecurity As OLSysIInterop70.OLSecurity = Nothing, Optional ByVal oAccessProject As Object = Nothing) As Boolean Implements OLSysIInterop70.OLSecurity.bCreateForAzure
        Dim device As IGenericDevice = Nothing
        Dim masterDevice As IGenericDevice = Nothing
        ' oDS must be an instance of the OLDataSource wrapper class. Another COM implementation
        ' fails the cast, and Nothing fails when GetRealObject is read.
        device = CType(CType(oDS, OLDataSource).GetRealObject, IGenericDevice)

        ' The master device stays Nothing unless a master data source is passed, which is the path
        ' bCreate takes.
        If oDSMaster IsNot Nothing Then
            masterDevice = CType(CType(oDSMaster, OLDataSource).GetRealObject, IGenericDevice)
        End If

        ' oAccessProject goes through HandleOptional before the DirectCast below. It must then be
        ' Nothing or implement IClientCallback, otherwise DirectCast throws InvalidCastException.
        COMInteropHelper.HandleOptional(oAccessProject)
        Dim externalInstance As Renlarex.OfficeLine.Security.OLSecurity = Nothing
        ' An existing security object, if given, is unwrapped to its real object. If it is
        ' omitted, Create gets Nothing for it.
        If oSecurity Is Nothing Then
            externalInstance = Nothing
        Else
            externalInstance = CType(oSecurity, OLSecurity).GetRealObject
        End If
        ' The second argument to Create is always Nothing here, and Create's Boolean result goes
        ' back to the COM caller unchanged.
        Return _realObject.Create(device, Nothing, externalInstance, DirectCast(oAccessProject, IClientCallback), masterDevice)
    End Function


    ''' <summary>
    ''' Returns DropParentGroup's result boxed as Object. The parent and child names must be passed
    ''' in that order.
    ''' </summary>
    Public Function bDropParentGroup(ByVal sParentGroup As String, ByVal sChildGroup As String) As Object Implements OLSysIInterop70.OLSecurity.bDropParentGroup
        COMInteropHelper.HandleString(sParentGroup)
        COMInteropHelper.HandleString(sChildGroup)
        Return _realObject.DropParentGroup(sParentGroup, sChildGroup)
    End Function

    ''' <summary>
    ''' Counterpart of bDropParentGroup with the same argument order and the same boxed result.
    ''' </summary>
    Public Function bSetParentGroup(ByVal sParentGroup As String, ByVal sChildGroup As String) As Object Implements OLSysIInterop70.OLSecurity.bSetParentGroup
        COMInteropHelper.HandleString(sParentGroup)
        COMInteropHelper.HandleString(sChildGroup)
        Return _realObject.SetParentGroup(sParentGroup, sChildGroup)
    End Function

    ''' <summary>
    ''' Not cached: every read builds a new SecUserCollection over the NT group membership of sName,
    ''' so two reads give two distinct COM objects.
    ''' </summary>
    Public ReadOnly Property colNTUser(ByVal sName As String) As OLSysIInterop70.SecUserCollection Implements OLSysIInterop70.OLSecurity.colNTUser
        Get
            COMInteropHelper.HandleString(sName)
            Return New SecUserCollection(_realObject.GetNTGroupMembership(sName))
        End Get
    End Property

    Public Sub Destroy() Implements OLSysIInterop70.OLSecurity.Destroy
        _realObject.Destroy()
    End Sub

    ''' <summary>
    ''' Cache rule shared by all six collection properties here. When the real collection is
    ''' Nothing, the cached wrapper is dropped and Nothing is returned. Otherwise the wrapper is
    ''' built on the first read and reused. If the real collection is replaced by another
    ''' non-Nothing instance, this getter keeps the old wrapper; for users and groups, Reload
    ''' replaces it.
    ''' </summary>
    Public ReadOnly Property oClients() As OLSysIInterop70.SecClients Implements OLSysIInterop70.OLSecurity.oClients
        Get
            If _realObject.Clients Is Nothing Then
                _externalClients = Nothing
            Else
                If _externalClients Is Nothing Then
                    _externalClients = New SecClients(_realObject.Clients)
                End If
            End If
            Return _externalClients
        End Get
    End Property

    Public ReadOnly Property oErrors() As OLSysIInterop70.ErrorCollection Implements OLSysIInterop70.OLSecurity.oErrors
        Get
            If _realObject.Errors Is Nothing Then
                _externalErrorCollection = Nothing
            Else
                If _externalErrorCollection Is Nothing Then
                    _externalErrorCollection = New ErrorCollection(_realObject.Errors)
                End If
            End If
            Return _externalErrorCollection
        End Get
    End Property

    Public ReadOnly Property oFormPermissions() As OLSysIInterop70.SecFormPermissions Implements OLSysIInterop70.OLSecurity.oFormPermissions
        Get
            If _realObject.FormPermissions Is Nothing Then
                _externalFormPermissions = Nothing
            Else
                If _externalFormPermissions Is Nothing Then
                    _externalFormPermissions = New SecFormPermissions(_realObject.FormPermissions)
                End If
            End If
            Return _externalFormPermissions
        End Get
    End Property

    Public ReadOnly Property oGroups() As OLSysIInterop70.SecGroups Implements OLSysIInterop70.OLSecurity.oGroups
        Get
            If _realObject.Groups Is Nothing Then
                _externalGroups = Nothing
            Else
                If _externalGroups Is Nothing Then
                    _externalGroups = New SecGroups(_realObject.Groups)
                End If
            End If
            Return _externalGroups
        End Get
    End Property

    Public ReadOnly Property oPermissions() As OLSysIInterop70.SecPermissions Implements OLSysIInterop70.OLSecurity.oPermissions
        Get
            If _realObject.Permissions Is Nothing Then
                _externalPermissions = Nothing
            Else
                If _externalPermissions Is Nothing Then
                    _externalPermissions = New SecPermissions(_realObject.Permissions)
                End If
            End If
            Return _externalPermissions
        End Get
    End Property

    Public ReadOnly Property oUsers() As OLSysIInterop70.SecUsers Implements OLSysIInterop70.OLSecurity.oUsers
        Get
            If _realObject.Users Is Nothing Then
                _externalUsers = Nothing
            Else
                If _externalUsers Is Nothing Then
                    _externalUsers = New SecUsers(_realObject.Users)
                End If
            End If
            Return _externalUsers
        End Get
    End Property

    ''' <summary>
    ''' Reload runs before the event is raised, so handlers that read oUsers or oGroups during
    ''' AfterLoadUserGroups get wrappers over the newly loaded collections.
    ''' </summary>
    Private Sub _realObject_UserGroupsLoaded(ByVal sender As Object, ByVal e As System.EventArgs) Handles _realObject.UserGroupsLoaded
        Me.Reload()
        RaiseEvent AfterLoadUserGroups()
    End Sub

    ''' <summary>
    ''' Only wrappers already handed out are replaced. A field that is still Nothing stays Nothing
    ''' and is built on the next property read.
    ''' </summary>
    Private Sub Reload()
        If _externalUsers IsNot Nothing Then
            _externalUsers = New SecUsers(_realObject.Users)
        End If
        If _externalGroups IsNot Nothing Then
            _externalGroups = New SecGroups(_realObject.Groups)
        End If
    End Sub

    ''' <summary>
    ''' Like colNTUser, this returns a new collection wrapper on every call.
    ''' </summary>
    Public Function goGetAppendableUsers() As OLSysIInterop70.SecUserCollection Implements OLSysIInterop70.OLSecurity.goGetAppendableUsers
        Return New SecUserCollection(_realObject.GetAppendableUsers())
    End Function

    ''' <summary>
    ''' Private, so COM reaches this only through vntUniversal70: function 1 here, function 2 for
    ''' bCopyUserData and function 3 for RemoveUserData.
    ''' </summary>
    Private Function bMoveUserData(ByVal sSourceUserName As String, ByVal sDestinationUserName As String) As Boolean
        COMInteropHelper.HandleString(sSourceUserName)
        COMInteropHelper.HandleString(sDestinationUserName)
        Return _realObject.MoveUserData(sSourceUserName, sDestinationUserName)
    End Function

    Private Function bCopyUserData(ByVal sSourceUserName As String, ByVal sDestinationUserName As String, ByVal bSkipDuplicateKeyErrors As Boolean) As Boolean
        COMInteropHelper.HandleString(sSourceUserName)
        COMInteropHelper.HandleString(sDestinationUserName)
        Return _realObject.CopyUserData(sSourceUserName, sDestinationUserName, bSkipDuplicateKeyErrors)
    End Function


    Private Sub RemoveUserData(ByVal sUserName As String)
        COMInteropHelper.HandleString(sUserName)
        _realObject.RemoveUserData(sUserName)
    End Sub

    ''' <summary>
    ''' Raised after Reload, and exposed to COM event sinks through the __OLSecurity source
    ''' interface named in ComSourceInterfaces.
    ''' </summary>
    Public Event AfterLoadUserGroups() Implements OLSysIInterop70.OLSecurity.AfterLoadUserGroups

    ''' <summary>
    ''' Dispatches extra operations by number and reads the arguments by position from vntParams,
    ''' starting at index 0. Example: nFunction 2 with {"A", "B", True} calls bCopyUserData("A",
    ''' "B", True) and returns its Boolean boxed as Object. Function 3 returns Nothing after
    ''' RemoveUserData.
    ''' </summary>
    Public Function vntUniversal70(ByVal nFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop70.OLSecurity.vntUniversal70
        Select Case nFunction
            Case 1
                Return bMoveUserData(CStr(vntParams.GetValue(0)), CStr(vntParams.GetValue(1)))
            Case 2
                Return bCopyUserData(CStr(vntParams.GetValue(0)), CStr(vntParams.GetValue(1)), CBool(vntParams.GetValue(2)))
            Case 3
                RemoveUserData(CStr(vntParams.GetValue(0)))
            Case Else
                ' Any other number raises error 5 with the number in the message. Err.Raise
                ' throws, so the Return below is not reached.
                Err.Raise(5, "OLSysIInterop70.OLSecurity(vntUniversal)", "Nicht unterstützte Funktion " & nFunction.ToString() & "!")
                Return Nothing
        End Select
        Return Nothing
    End Function

End Class
End Namespace
