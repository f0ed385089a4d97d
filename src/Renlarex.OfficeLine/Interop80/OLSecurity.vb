Imports Microsoft.VisualBasic
Imports System
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports Renlarex.Core.Tools
Imports ADODB
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Data.Devices
Imports Renlarex.OfficeLine.Data.Config
Imports Renlarex.OfficeLine.Data.BusinessRules
Imports Renlarex.Core.Interfaces

Namespace Interop80

    <ComSourceInterfaces(GetType(OLSysIInterop80.__OLSecurity)), _
    ComDefaultInterface(GetType(OLSysIInterop80._OLSecurity)), _
    ClassInterface(ClassInterfaceType.None), _
    Guid("4109e91e-5208-4034-9413-ce45626d7718"), _
    ProgId("OLSysIInterop80.OLSecurity") _
    > _
    Partial Public Class OLSecurity
        Inherits OLSysIInterop80.OLSecurity

        ''' <summary>
        ''' Raised to COM event sinks, which the ComSourceInterfaces attribute exposes, only after
        ''' the user and group wrappers have been rebuilt. It carries no arguments.
        ''' </summary>
        Public Event AfterLoadUserGroups As OLSysIInterop80.__OLSecurity_AfterLoadUserGroupsEventHandler

        ''' <summary>
        ''' WithEvents lets _realObject_UserGroupsLoaded handle the real object's UserGroupsLoaded
        ''' event. Assigning another instance to this field moves the subscription to that instance.
        ''' </summary>
        Private WithEvents _realObject As Renlarex.OfficeLine.Security.OLSecurity

        ''' <summary>
        ''' A public parameterless constructor is what lets COM create the object through its
        ''' ProgId. It starts with a fresh real object.
        ''' </summary>
        Public Sub New()
            Me._realObject = New Renlarex.OfficeLine.Security.OLSecurity
        End Sub

        ''' <summary>
        ''' Wraps a real object that already exists, for code inside this assembly only.
        ''' </summary>
        Friend Sub New(ByVal realObject As Renlarex.OfficeLine.Security.OLSecurity)
            Me._realObject = realObject
        End Sub

        ''' <summary>
        ''' Hidden from COM. .NET code uses it to unwrap, as bCreateForAzure does for its oSecurity
        ''' argument.
        ''' </summary>
        <ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.OLSecurity
            Get
                Return _realObject
            End Get
        End Property

        ''' <summary>
        ''' Same as bCreateForAzure with no master data source, so Create receives Nothing as its
        ''' master device.
        ''' </summary>
        Public Overloads Function bCreate(ByVal oDS As OLSysIInterop80.OLDataSource, Optional ByVal oSecurity As OLSysIInterop80.OLSecurity = Nothing, Optional ByVal oAccessProject As Object = Nothing) As Boolean
            Return bCreateForAzure(oDS, Nothing, oSecurity, oAccessProject)
        End Function


        ''' <summary>
        ''' oDS and oSecurity must be the wrapper classes of this namespace, not other
        ''' implementations of the interop interfaces, because DirectCast and CType throw
        ''' InvalidCastException otherwise. oDS must not be Nothing, since GetRealObject is called
        ''' on it unconditionally. oDSMaster and oSecurity may be Nothing and are then passed on as
        ''' Nothing.
        ''' </summary>
        Public Function bCreateForAzure(ByVal oDS As OLSysIInterop80.OLDataSource, ByVal oDSMaster As OLSysIInterop80.OLDataSource, Optional ByVal oSecurity As OLSysIInterop80.OLSecurity = Nothing, Optional ByVal oAccessProject As Object = Nothing) As Boolean
            Dim oDataBase As IGenericDevice
            Dim oDatabaseMaster As IGenericDevice = Nothing
            ' CType throws if the data source's real object does not implement IGenericDevice.
            oDataBase = CType(DirectCast(oDS, OLDataSource).GetRealObject(), IGenericDevice)
            If Not oDSMaster Is Nothing Then
                oDatabaseMaster = CType(DirectCast(oDSMaster, OLDataSource).GetRealObject(), IGenericDevice)
            End If

            ' oAccessProject goes through HandleOptional before the cast below. After that call it
            ' must be Nothing or implement IClientCallback, or CType throws.
            COMInteropHelper.HandleOptional(oAccessProject)
            ' The second argument to Create is always Nothing here. The security wrapper is
            ' unwrapped only when one was passed.
            Return _realObject.Create(oDataBase, Nothing, If(oSecurity Is Nothing, Nothing, CType(oSecurity, OLSecurity).GetRealObject), CType(oAccessProject, Renlarex.OfficeLine.Shared.IClientCallback), oDatabaseMaster)
        End Function

        ''' <summary>
        ''' Both group names pass through HandleString before DropParentGroup is called, and its
        ''' result is handed back unchanged.
        ''' </summary>
        Public Function bDropParentGroup(ByVal sParentGroup As String, ByVal sChildGroup As String)
            COMInteropHelper.HandleString(sParentGroup)
            COMInteropHelper.HandleString(sChildGroup)
            Return _realObject.DropParentGroup(sParentGroup, sChildGroup)

        End Function

        ''' <summary>
        ''' Counterpart of bDropParentGroup, with the same argument handling, forwarded to
        ''' SetParentGroup.
        ''' </summary>
        Public Function bSetParentGroup(ByVal sParentGroup As String, ByVal sChildGroup As String)
            COMInteropHelper.HandleString(sParentGroup)
            COMInteropHelper.HandleString(sChildGroup)

            Return _realObject.SetParentGroup(sParentGroup, sChildGroup)

        End Function

        ''' <summary>
        ''' Not cached. Each read builds a new SecUserCollection over what GetNTGroupMembership
        ''' returns for sName.
        ''' </summary>
        Public ReadOnly Property colNTUser(ByVal sName As String) As OLSysIInterop80.SecUserCollection
            Get
                COMInteropHelper.HandleString(sName)
                Return New SecUserCollection(_realObject.GetNTGroupMembership(sName))
            End Get
        End Property

        Public Sub Destroy()
            _realObject.Destroy()
        End Sub

        ''' <summary>
        ''' Lazily cached wrapper. It is built on the first read while Clients is non-Nothing and
        ''' returned unchanged on later reads.
        ''' </summary>
        Public ReadOnly Property oClients() As OLSysIInterop80.SecClients
            Get
                If _realObject.Clients Is Nothing Then

                    ' Clearing the cache when Clients is Nothing means the next read over a
                    ' non-Nothing collection builds a new wrapper instead of returning one over an
                    ' earlier collection.
                    _externalClients = Nothing
                    Return Nothing
                Else


                    If _externalClients Is Nothing Then

                        _externalClients = New SecClients(_realObject.Clients)
                    End If
                    Return _externalClients
                End If
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule as oClients, applied to Errors.
        ''' </summary>
        Public ReadOnly Property oErrors() As OLSysIInterop80.ErrorCollection
            Get
                If _realObject.Errors Is Nothing Then

                    _externalErrorCollection = Nothing
                    Return Nothing
                Else


                    If _externalErrorCollection Is Nothing Then

                        _externalErrorCollection = New ErrorCollection(_realObject.Errors)
                    End If
                    Return _externalErrorCollection
                End If
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule as oClients, applied to FormPermissions.
        ''' </summary>
        Public ReadOnly Property oFormPermissions() As OLSysIInterop80.SecFormPermissions
            Get
                If _realObject.FormPermissions Is Nothing Then

                    _externalFormPermissions = Nothing
                    Return Nothing
                Else


                    If _externalFormPermissions Is Nothing Then

                        _externalFormPermissions = New SecFormPermissions(_realObject.FormPermissions)
                    End If
                    Return _externalFormPermissions
                End If
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule as oClients. Reload also replaces this wrapper when user groups are
        ''' loaded.
        ''' </summary>
        Public ReadOnly Property oGroups() As OLSysIInterop80.SecGroups
            Get
                If _realObject.Groups Is Nothing Then

                    _externalGroups = Nothing
                    Return Nothing
                Else


                    If _externalGroups Is Nothing Then

                        _externalGroups = New SecGroups(_realObject.Groups)
                    End If
                    Return _externalGroups
                End If
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule as oClients, applied to Permissions.
        ''' </summary>
        Public ReadOnly Property oPermissions() As OLSysIInterop80.SecPermissions
            Get
                If _realObject.Permissions Is Nothing Then

                    _externalPermissions = Nothing
                    Return Nothing
                Else


                    If _externalPermissions Is Nothing Then

                        _externalPermissions = New SecPermissions(_realObject.Permissions)
                    End If
                    Return _externalPermissions
                End If
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule as oClients. Reload also replaces this wrapper when user groups are
        ''' loaded.
        ''' </summary>
        Public ReadOnly Property oUsers() As OLSysIInterop80.SecUsers
            Get
                If _realObject.Users Is Nothing Then

                    _externalUsers = Nothing
                    Return Nothing
                Else


                    If _externalUsers Is Nothing Then

                        _externalUsers = New SecUsers(_realObject.Users)
                    End If
                    Return _externalUsers
                End If
            End Get
        End Property
        ''' <summary>
        ''' Reload runs before the event is raised so that COM handlers reading oUsers or oGroups
        ''' see wrappers over the collections just loaded.
        ''' </summary>
        Private Sub _realObject_UserGroupsLoaded(ByVal sender As Object, ByVal e As System.EventArgs) Handles _realObject.UserGroupsLoaded
            Reload()
            RaiseEvent AfterLoadUserGroups()
        End Sub

        ''' <summary>
        ''' Only rebuilds wrappers that were already handed out. A wrapper that is still Nothing is
        ''' left for its property getter to build on demand.
        ''' </summary>
        Private Sub Reload()
            If (Not Me._externalUsers Is Nothing) Then
                Me._externalUsers = New SecUsers(_realObject.Users)
            End If
            If (Not Me._externalGroups Is Nothing) Then
                Me._externalGroups = New SecGroups(_realObject.Groups)
            End If
        End Sub

        ''' <summary>
        ''' Each call returns a new SecUserCollection over GetAppendableUsers, and nothing is
        ''' cached.
        ''' </summary>
        Public Function goGetAppendableUsers() As OLSysIInterop80.SecUserCollection
            Return New SecUserCollection(_realObject.GetAppendableUsers())
        End Function

        ''' <summary>
        ''' Both user names pass through HandleString before MoveUserData. The Boolean returned is
        ''' the real object's result unchanged.
        ''' </summary>
        Public Function bMoveUserData(ByVal sSourceUserName As String, ByVal sDestinationUserName As String) As Boolean
            COMInteropHelper.HandleString(sSourceUserName)
            COMInteropHelper.HandleString(sDestinationUserName)
            Return _realObject.MoveUserData(sSourceUserName, sDestinationUserName)
        End Function

        ''' <summary>
        ''' bSkipDuplicateKeyErrors goes to CopyUserData exactly as given.
        ''' </summary>
        Public Function bCopyUserData(ByVal sSourceUserName As String, ByVal sDestinationUserName As String, ByVal bSkipDuplicateKeyErrors As Boolean) As Boolean
            COMInteropHelper.HandleString(sSourceUserName)
            COMInteropHelper.HandleString(sDestinationUserName)
            Return _realObject.CopyUserData(sSourceUserName, sDestinationUserName, bSkipDuplicateKeyErrors)
        End Function

        Public Sub RemoveUserData(ByVal sUserName As String)
            COMInteropHelper.HandleString(sUserName)
            _realObject.RemoveUserData(sUserName)
        End Sub


        ''' <summary>
        ''' No function number is supported. Debug builds hit the assert first, then Err.Raise
        ''' raises error 5 with this class as the source and the number in the message, so a COM
        ''' caller receives an error instead of a value. The Return is never reached.
        ''' </summary>
        Public Function vntUniversal80(ByVal nFunction As Integer, ByRef vntParams As System.Array) As Object
            Dim lngFunction As Integer = nFunction

            Debug.Assert(False, "Error: Messages should be implemented in this section.")

            Err.Raise(5, _
                      "OLSysIInterop80.OLSecurity(vntUniversal)", _
                      "Nicht unterstützte Funktion " + nFunction.ToString() + "!")
            Return Nothing
        End Function

    End Class

End Namespace
