' Wraps each object of the Security namespace in a COM-visible class that holds it in _realObject
' and forwards every call to it. String arguments go through COMInteropHelper.HandleString before
' they are forwarded. Child collections are handed out through wrappers built on first read and
' cached, and GetRealObject lets wrappers unwrap one another when a COM caller passes one back in.
' OLSecurity passes the UserGroupsLoaded event of its inner object on to COM as
' AfterLoadUserGroups, after it rebuilds its cached user and group wrappers. Each class has a
' vntUniversal71 dispatcher keyed by an integer code, which raises error 5 for any code it does
' not handle.
Imports OLSysIInterop71.COMInteropHelper
Imports Renlarex.OfficeLine.Interop71.Devices

Namespace Interop71
#Region "Security"

    <System.Runtime.InteropServices.ProgIdAttribute("OLSysIInterop71.OLSecurity"),
	 System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None),
	 System.Runtime.InteropServices.ComSourceInterfacesAttribute(GetType(OLSysIInterop71.__OLSecurity)),
	 System.Runtime.InteropServices.ComDefaultInterfaceAttribute(GetType(OLSysIInterop71._OLSecurity)),
	 System.Runtime.InteropServices.Guid("20ae1dad-a4a8-41a8-857b-400b0cdb4191")>
    Partial Public Class OLSecurity
        Implements OLSysIInterop71.OLSecurity
        ''' <summary>
        ''' Exposed to COM through the __OLSecurity source interface. It is raised only from the
        ''' UserGroupsLoaded handler, after Reload has rebuilt the cached user and group wrappers,
        ''' so a COM handler that reads oUsers or oGroups inside the event gets wrappers built after
        ''' the load.
        ''' </summary>
        Public Shadows Event AfterLoadUserGroups As OLSysIInterop71.__OLSecurity_AfterLoadUserGroupsEventHandler Implements OLSysIInterop71.__OLSecurity_Event.AfterLoadUserGroups

        ''' <summary>
        ''' Every member forwards to this object. Because the field is WithEvents, the instance a
        ''' constructor assigns is the one whose UserGroupsLoaded event reaches the handler below.
        ''' </summary>
        Private WithEvents _realObject As Security.OLSecurity

        ''' <summary>
        ''' Public parameterless constructor, which COM activation through the ProgId uses. It owns
        ''' a new Security.OLSecurity, which bCreate or bCreateForAzure then sets up.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me._realObject = New Security.OLSecurity
        End Sub

        ''' <summary>
        ''' Friend, so only code in this assembly can wrap an existing Security.OLSecurity. The
        ''' wrapper and the code that passed the object in then work on the same underlying
        ''' instance.
        ''' </summary>
        Friend Sub New(ByVal realObject As Security.OLSecurity)
            MyBase.New()
            Me._realObject = realObject
        End Sub

        ''' <summary>
        ''' Hidden from COM. It lets other wrappers in this assembly unwrap an OLSecurity that
        ''' reaches them as a COM interface, as bCreateForAzure does with its oSecurity argument.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public ReadOnly Property GetRealObject As Security.OLSecurity
            Get
                Return Me._realObject
            End Get
        End Property

        ''' <summary>
        ''' Behaves like bCreateForAzure with no master data source, so the underlying Create
        ''' receives Nothing as its last argument.
        ''' </summary>
        Public Shadows Function bCreate(
                                     ByVal oDS As OLSysIInterop71.OLDataSource,
                                     Optional ByVal oSecurity As OLSysIInterop71.OLSecurity = Nothing,
                                     Optional ByVal oAccessProject As Object = Nothing) As Boolean Implements OLSysIInterop71._OLSecurity.bCreate

            Return Me.bCreateForAzure(oDS, Nothing, oSecurity, oAccessProject)

        End Function

        ''' <summary>
        ''' Unwraps the COM arguments and calls Create. oDS must be this assembly's OLDataSource
        ''' wrapper: any other implementation of the interface makes CType throw
        ''' InvalidCastException, and Nothing fails at the GetRealObject call. oDSMaster and
        ''' oSecurity may be Nothing and then reach Create as Nothing.
        ''' </summary>
        Public Shadows Function bCreateForAzure(
                                     ByVal oDS As OLSysIInterop71.OLDataSource,
                                     ByVal oDSMaster As OLSysIInterop71.OLDataSource,
                                     Optional ByVal oSecurity As OLSysIInterop71.OLSecurity = Nothing,
                                     Optional ByVal oAccessProject As Object = Nothing) As Boolean Implements OLSysIInterop71._OLSecurity.bCreateForAzure
            Dim oDSGenRealObject As Data.IGenericDevice
            Dim oDSMasterGenRealObject As Data.IGenericDevice = Nothing
            ' Two casts are needed: the first to the concrete wrapper to reach GetRealObject, the
            ' second to Data.IGenericDevice, which Create takes. A returned object that does not
            ' implement that interface throws InvalidCastException here.
            oDSGenRealObject = CType(CType(oDS, OLDataSource).GetRealObject(), Data.IGenericDevice)

            ' The master data source is optional. When it is omitted, the variable keeps its
            ' Nothing initializer, and bCreate depends on that path.
            If oDSMaster IsNot Nothing Then
                oDSMasterGenRealObject = CType(CType(oDSMaster, OLDataSource).GetRealObject(), Data.IGenericDevice)
            End If

            ' oAccessProject goes through the helper before the CType to [Shared].IClientCallback
            ' below. A value that is not Nothing and does not implement that interface throws
            ' InvalidCastException at that cast.
            Core.Tools.COMInteropHelper.HandleOptional(oAccessProject)

            ' Argument order: the data source, then Nothing for the second parameter, then the
            ' unwrapped parent security object (the If keeps Nothing as Nothing), then the
            ' callback, then the master device last. An oSecurity that is not this assembly's
            ' OLSecurity wrapper throws InvalidCastException.
            Return Me._realObject.Create(
                oDSGenRealObject,
               Nothing, If(oSecurity Is Nothing, Nothing, CType(oSecurity, OLSecurity).GetRealObject), CType(oAccessProject, [Shared].IClientCallback), oDSMasterGenRealObject)
        End Function

        ''' <summary>
        ''' Declared As Object on the COM interface, so whatever DropParentGroup returns is boxed
        ''' and handed to the caller unchanged. Both group names pass through HandleString first.
        ''' </summary>
        Public Shadows Function bDropParentGroup(ByVal sParentGroup As String, ByVal sChildGroup As String) As Object Implements OLSysIInterop71._OLSecurity.bDropParentGroup
            Core.Tools.COMInteropHelper.HandleString(sParentGroup)
            Core.Tools.COMInteropHelper.HandleString(sChildGroup)
            Return Me._realObject.DropParentGroup(sParentGroup, sChildGroup)
        End Function

        ''' <summary>
        ''' Counterpart of bDropParentGroup with the same string handling, the same Object return
        ''' and the parent and child in the same order, but it calls SetParentGroup.
        ''' </summary>
        Public Shadows Function bSetParentGroup(ByVal sParentGroup As String, ByVal sChildGroup As String) As Object Implements OLSysIInterop71._OLSecurity.bSetParentGroup
            Core.Tools.COMInteropHelper.HandleString(sParentGroup)
            Core.Tools.COMInteropHelper.HandleString(sChildGroup)
            Return Me._realObject.SetParentGroup(sParentGroup, sChildGroup)
        End Function

        ''' <summary>
        ''' Parameterised property. Each read queries GetNTGroupMembership for sName and wraps the
        ''' result in a new SecUserCollection. Nothing is cached, unlike oUsers, so two reads give
        ''' two distinct wrappers.
        ''' </summary>
        Public Shadows ReadOnly Property colNTUser(ByVal sName As String) As OLSysIInterop71.SecUserCollection Implements OLSysIInterop71._OLSecurity.colNTUser
            Get
                Core.Tools.COMInteropHelper.HandleString(sName)
                Return New SecUserCollection(Me._realObject.GetNTGroupMembership(sName))
            End Get
        End Property

        ''' <summary>
        ''' Only the underlying object is destroyed. The cached wrapper fields still hold their
        ''' instances, and later reads of oUsers and the other properties still forward to
        ''' _realObject.
        ''' </summary>
        Public Shadows Sub Destroy() Implements OLSysIInterop71._OLSecurity.Destroy
            Me._realObject.Destroy()
        End Sub

        ''' <summary>
        ''' All six collection properties below use the same lazy cache. If the underlying
        ''' collection is Nothing, the cache is cleared and Nothing is returned. Otherwise a wrapper
        ''' is built on the first read and the same instance is returned afterwards, so a COM caller
        ''' reading twice gets one object.
        ''' </summary>
        Public Shadows ReadOnly Property oClients As OLSysIInterop71.SecClients Implements OLSysIInterop71._OLSecurity.oClients
            Get
                If Me._realObject.Clients Is Nothing Then
                    ' Clearing the cache here means that when Clients is Nothing and later holds a
                    ' collection again, the next read builds a new wrapper instead of returning
                    ' the old one.
                    Me._externalClients = Nothing
                    Return Nothing
                Else
                    If Me._externalClients Is Nothing Then
                        Me._externalClients = New SecClients(Me._realObject.Clients)
                    End If
                    Return Me._externalClients
                End If
            End Get
        End Property

        ''' <summary>
        ''' Same caching pattern as oClients, applied to the Errors collection.
        ''' </summary>
        Public Shadows ReadOnly Property oErrors As OLSysIInterop71.ErrorCollection Implements OLSysIInterop71._OLSecurity.oErrors
            Get
                If Me._realObject.Errors Is Nothing Then
                    Me._externalErrorCollection = Nothing
                    Return Nothing
                Else
                    If Me._externalErrorCollection Is Nothing Then
                        Me._externalErrorCollection = New ErrorCollection(Me._realObject.Errors)
                    End If
                    Return Me._externalErrorCollection
                End If
            End Get
        End Property

        ''' <summary>
        ''' Same caching pattern as oClients, applied to FormPermissions. Reload does not touch this
        ''' cache.
        ''' </summary>
        Public Shadows ReadOnly Property oFormPermissions As OLSysIInterop71.SecFormPermissions Implements OLSysIInterop71._OLSecurity.oFormPermissions
            Get
                If Me._realObject.FormPermissions Is Nothing Then
                    Me._externalFormPermissions = Nothing
                    Return Nothing
                Else
                    If Me._externalFormPermissions Is Nothing Then
                        Me._externalFormPermissions = New SecFormPermissions(Me._realObject.FormPermissions)
                    End If
                    Return Me._externalFormPermissions
                End If
            End Get
        End Property

        ''' <summary>
        ''' Same caching pattern, applied to Groups. Reload also replaces this cache when user
        ''' groups are loaded.
        ''' </summary>
        Public Shadows ReadOnly Property oGroups As OLSysIInterop71.SecGroups Implements OLSysIInterop71._OLSecurity.oGroups
            Get
                If Me._realObject.Groups Is Nothing Then
                    Me._externalGroups = Nothing
                    Return Nothing
                Else
                    If Me._externalGroups Is Nothing Then
                        Me._externalGroups = New SecGroups(Me._realObject.Groups)
                    End If
                    Return Me._externalGroups
                End If
            End Get
        End Property

        ''' <summary>
        ''' Same caching pattern, applied to Permissions. Reload does not touch this cache.
        ''' </summary>
        Public Shadows ReadOnly Property oPermissions As OLSysIInterop71.SecPermissions Implements OLSysIInterop71._OLSecurity.oPermissions
            Get
                If Me._realObject.Permissions Is Nothing Then
                    Me._externalPermissions = Nothing
                    Return Nothing
                Else
                    If Me._externalPermissions Is Nothing Then
                        Me._externalPermissions = New SecPermissions(Me._realObject.Permissions)
                    End If
                    Return Me._externalPermissions
                End If
            End Get
        End Property

        ''' <summary>
        ''' Same caching pattern, applied to Users. Reload replaces this cache when user groups are
        ''' loaded, so a reference a COM client took before the load keeps pointing at the earlier
        ''' wrapper.
        ''' </summary>
        Public Shadows ReadOnly Property oUsers As OLSysIInterop71.SecUsers Implements OLSysIInterop71._OLSecurity.oUsers
            Get
                If Me._realObject.Users Is Nothing Then
                    Me._externalUsers = Nothing
                    Return Nothing
                Else
                    If Me._externalUsers Is Nothing Then
                        Me._externalUsers = New SecUsers(Me._realObject.Users)
                    End If
                    Return Me._externalUsers
                End If
            End Get
        End Property

        ''' <summary>
        ''' The order matters: Reload runs first so that oUsers and oGroups, read inside an
        ''' AfterLoadUserGroups handler, return wrappers built after the load rather than the
        ''' earlier cached ones. sender and e are not passed on, because the COM event has no
        ''' parameters.
        ''' </summary>
        Private Sub _realObject_UserGroupsLoaded(ByVal sender As Object, ByVal e As EventArgs) Handles _realObject.UserGroupsLoaded
            Me.Reload()
            RaiseEvent AfterLoadUserGroups()
        End Sub

        ''' <summary>
        ''' Rebuilds only the caches that already exist. A cache that is still Nothing stays Nothing
        ''' and is built on its next read. The Clients, Errors, FormPermissions and Permissions
        ''' caches are left as they are.
        ''' </summary>
        Private Sub Reload()
            If Not Me._externalUsers Is Nothing Then
                Me._externalUsers = New SecUsers(Me._realObject.Users)
            End If

            If Not Me._externalGroups Is Nothing Then
                Me._externalGroups = New SecGroups(Me._realObject.Groups)
            End If
        End Sub

        ''' <summary>
        ''' Builds a new SecUserCollection wrapper on every call, with no caching.
        ''' </summary>
        Public Shadows Function goGetAppendableUsers() As OLSysIInterop71.SecUserCollection Implements OLSysIInterop71._OLSecurity.goGetAppendableUsers
            Return New SecUserCollection(Me._realObject.GetAppendableUsers)
        End Function

        ''' <summary>
        ''' Private, so it is not on the COM interface and can be reached only through
        ''' vntUniversal71 code 1. Both user names go through HandleString before MoveUserData.
        ''' </summary>
        Private Function bMoveUserData(ByVal sSourceUserName As String, ByVal sDestinationUserName As String) As Boolean
            Core.Tools.COMInteropHelper.HandleString(sSourceUserName)
            Core.Tools.COMInteropHelper.HandleString(sDestinationUserName)
            Return Me._realObject.MoveUserData(sSourceUserName, sDestinationUserName)
        End Function

        ''' <summary>
        ''' Reached through vntUniversal71 code 2. The Boolean flag is passed to CopyUserData
        ''' unchanged, after both names go through HandleString.
        ''' </summary>
        Private Function bCopyUserData(ByVal sSourceUserName As String, ByVal sDestinationUserName As String, ByVal bSkipDuplicateKeyErrors As Boolean) As Boolean
            Core.Tools.COMInteropHelper.HandleString(sSourceUserName)
            Core.Tools.COMInteropHelper.HandleString(sDestinationUserName)
            Return Me._realObject.CopyUserData(sSourceUserName, sDestinationUserName, bSkipDuplicateKeyErrors)
        End Function

        ''' <summary>
        ''' Reached through vntUniversal71 code 3. It returns no value, so that code gives Nothing
        ''' back to the COM caller.
        ''' </summary>
        Private Sub RemoveUserData(ByVal sUserName As String)
            Core.Tools.COMInteropHelper.HandleString(sUserName)
            Me._realObject.RemoveUserData(sUserName)
        End Sub

        ''' <summary>
        ''' Dispatcher for operations that have no member of their own on the COM interface.
        ''' Arguments are read by position with GetValue, so vntParams needs at least as many
        ''' elements as the code uses, or IndexOutOfRangeException is thrown. Example: nFunction = 2
        ''' with {"A", "B", True} calls CopyUserData("A", "B", True) and returns its Boolean.
        ''' vntParams is ByRef but is never reassigned here.
        ''' </summary>
        Public Shadows Function vntUniversal71(ByVal nFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._OLSecurity.vntUniversal71
            Dim vntReturn As Object = Nothing
            Select Case nFunction
                Case 1
                    ' CType converts each Object element. An element that cannot convert to String
                    ' throws InvalidCastException before MoveUserData runs.
                    vntReturn = Me.bMoveUserData(CType(vntParams.GetValue(0), String),
                                                 CType(vntParams.GetValue(1), String))

                Case 2
                    vntReturn = Me.bCopyUserData(CType(vntParams.GetValue(0), String),
                                                 CType(vntParams.GetValue(1), String),
                                                 CType(vntParams.GetValue(2), Boolean))
                ' Code 3 leaves vntReturn as Nothing, so the caller gets Nothing back.
                Case 3
                    Me.RemoveUserData(CType(vntParams.GetValue(0), String))
                Case Else
                    ' Error 5 is VB's invalid procedure call or argument error. The message
                    ' includes the rejected code, for example 7 when nFunction = 7. Err.Raise
                    ' throws, so nothing is returned for these codes.
                    Err.Raise(5, "OLSysIInterop71.OLSecurity(vntUniversal)", "Nicht unterstützte Funktion " & nFunction.ToString & "!")
            End Select
            Return vntReturn
        End Function

    End Class

    ''' <summary>
    ''' Same wrapper shape as OLSecurity but with no events or child collections. The scalar
    ''' properties map to the underlying Security.SecClient, with nManID backed by MandantId and
    ''' nRight backed by Right.
    ''' </summary>
    <System.Runtime.InteropServices.ProgIdAttribute("OLSysIInterop71.SecClient"),
	 System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None),
	 System.Runtime.InteropServices.ComDefaultInterfaceAttribute(GetType(OLSysIInterop71._SecClient)),
	 System.Runtime.InteropServices.Guid("ab978194-635e-49a1-814a-49a7deaa1471")>
    Public Class SecClient
        Implements OLSysIInterop71.SecClient

        ''' <summary>
        ''' Plain field, not WithEvents, because this wrapper only forwards calls.
        ''' </summary>
        Private _realObject As Security.SecClient

        Public Sub New()
            MyBase.New()
            Me._realObject = New Security.SecClient
        End Sub

        Friend Sub New(ByVal realObject As Security.SecClient)
            MyBase.New()
            Me._realObject = realObject
        End Sub

        <System.Runtime.InteropServices.ComVisible(False)>
        Public ReadOnly Property GetRealObject As Security.SecClient
            Get
                Return Me._realObject
            End Get
        End Property

        ''' <summary>
        ''' bRefresh and bUpdate pass on the underlying Boolean unchanged, and it is the only status
        ''' the COM caller receives from them.
        ''' </summary>
        Public Shadows Function bRefresh() As Boolean Implements OLSysIInterop71._SecClient.bRefresh
            Return Me._realObject.Refresh
        End Function

        Public Shadows Function bUpdate() As Boolean Implements OLSysIInterop71._SecClient.bUpdate
            Return Me._realObject.Update
        End Function

        ''' <summary>
        ''' The value passes through to MandantId in both directions, with no range check in this
        ''' wrapper.
        ''' </summary>
        Public Shadows Property nManID As Short Implements OLSysIInterop71._SecClient.nManID
            Set(ByVal Value As Short)
                Me._realObject.MandantId = Value
            End Set
            Get
                Return Me._realObject.MandantId
            End Get
        End Property

        ''' <summary>
        ''' Enum values from the COM side are assigned to Right as they are, and neither accessor
        ''' validates them here.
        ''' </summary>
        Public Shadows Property nRight As OLSysIInterop71.SecClientEnum Implements OLSysIInterop71._SecClient.nRight
            Set(ByVal Value As OLSysIInterop71.SecClientEnum)
                Me._realObject.Right = Value
            End Set
            Get
                Return Me._realObject.Right
            End Get
        End Property

        Public Shadows Property nUserType As OLSysIInterop71.SecUserEnum Implements OLSysIInterop71._SecClient.nUserType
            Set(ByVal Value As OLSysIInterop71.SecUserEnum)
                Me._realObject.UserType = Value
            End Set
            Get
                Return Me._realObject.UserType
            End Get
        End Property

        ''' <summary>
        ''' Read-only: the key comes from the underlying object and cannot be set through COM.
        ''' </summary>
        Public Shadows ReadOnly Property sKey As String Implements OLSysIInterop71._SecClient.sKey
            Get
                Return Me._realObject.Key
            End Get
        End Property

        ''' <summary>
        ''' The setter runs the value through HandleString before storing it in UserName. The getter
        ''' returns UserName as stored.
        ''' </summary>
        Public Shadows Property sUserName As String Implements OLSysIInterop71._SecClient.sUserName
            Set(ByVal Value As String)
                Core.Tools.COMInteropHelper.HandleString(Value)
                Core.Tools.COMInteropHelper.HandleString(Value)
                Me._realObject.UserName = Value
            End Set
            Get
                Return Me._realObject.UserName
            End Get
        End Property

        ''' <summary>
        ''' No codes are defined for SecClient, so every call raises error 5 with the requested
        ''' number in the message.
        ''' </summary>
        Public Shadows Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._SecClient.vntUniversal71
            Dim vntReturn As Object = Nothing
            Select Case lFunction
                Case Else
                    Err.Raise(5, "OLSysIInterop71.SecClient(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
            End Select
            Return vntReturn
        End Function

    End Class
    ''' <summary>
    ''' Wraps Security.SecFormOption. Denied rights go in and out as plain integers, and the
    ''' validate methods widen the Short client number to Integer before they call the underlying
    ''' checks.
    ''' </summary>
    <System.Runtime.InteropServices.ProgIdAttribute("OLSysIInterop71.SecFormOption"),
	 System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None),
	 System.Runtime.InteropServices.Guid("f857346c-eea8-44b7-843d-16a22678581b"),
	 System.Runtime.InteropServices.ComDefaultInterfaceAttribute(GetType(OLSysIInterop71._SecFormOption))>
    Public Class SecFormOption
        Implements OLSysIInterop71.SecFormOption

        Private _realObject As Security.SecFormOption

        Public Sub New()
            MyBase.New()
            Me._realObject = New Security.SecFormOption
        End Sub

        Friend Sub New(ByVal realObject As Security.SecFormOption)
            MyBase.New()
            Me._realObject = realObject
        End Sub

        <System.Runtime.InteropServices.ComVisible(False)>
        Public ReadOnly Property GetRealObject As Security.SecFormOption
            Get
                Return Me._realObject
            End Get
        End Property

        ''' <summary>
        ''' CType to Security.FieldRightOptions does not check that the integer is a named member of
        ''' the enum. Any value, including combinations or numbers with no name, reaches
        ''' SetDeniedRights unchanged; for example, 3 arrives as FieldRightOptions 3.
        ''' </summary>
        Public Shadows Function bSetDeniedRights(
                                                ByVal nUserType As OLSysIInterop71.SecUserEnum,
                                                ByVal sUserName As String,
                                                ByVal lDeniedRights As Integer) As Boolean Implements OLSysIInterop71._SecFormOption.bSetDeniedRights

            Core.Tools.COMInteropHelper.HandleString(sUserName)

            Return Me._realObject.SetDeniedRights(nUserType, sUserName, CType(lDeniedRights, Security.FieldRightOptions))
        End Function

        Public Shadows Function bUpdate() As Boolean Implements OLSysIInterop71._SecFormOption.bUpdate
            Return Me._realObject.Update()
        End Function

        ''' <summary>
        ''' Returns the result of IsDeniedForUser directly, with no inversion, so True here is
        ''' whatever True means to that callee. nManId widens from Short to Integer without loss, so
        ''' 123 stays 123.
        ''' </summary>
        Public Shadows Function bValidate(
                                         ByVal nManId As Short,
                                         ByVal nDeniedRight As OLSysIInterop71.enFieldOptions,
                                         ByVal sUserName As String) As Boolean Implements OLSysIInterop71._SecFormOption.bValidate

            Core.Tools.COMInteropHelper.HandleString(sUserName)
            Return Me._realObject.IsDeniedForUser(CType(
                                         nManId,
                                         Integer), nDeniedRight, sUserName)
        End Function

        ''' <summary>
        ''' Group counterpart of bValidate: nManId is widened the same way, sGroupName goes through
        ''' HandleString, and the result of IsDeniedForGroup is returned unchanged.
        ''' </summary>
        Public Shadows Function bValidateGroup(
                                         ByVal nManId As Short,
                                         ByVal nDeniedRight As OLSysIInterop71.enFieldOptions,
                                         ByVal sGroupName As String) As Boolean Implements OLSysIInterop71._SecFormOption.bValidateGroup

            Core.Tools.COMInteropHelper.HandleString(sGroupName)
            Return Me._realObject.IsDeniedForGroup(CType(
                                         nManId,
                                         Integer), nDeniedRight, sGroupName)
        End Function

        ''' <summary>
        ''' Read side of bSetDeniedRights: the result of GetDeniedRights is handed back as the COM
        ''' Integer, after the user name goes through HandleString.
        ''' </summary>
        Public Shadows Function lGetDeniedRights(
                                        ByVal nUserType As OLSysIInterop71.SecUserEnum,
                                        ByVal sUserName As String) As Integer Implements OLSysIInterop71._SecFormOption.lGetDeniedRights

            Core.Tools.COMInteropHelper.HandleString(sUserName)
            Return Me._realObject.GetDeniedRights(nUserType, sUserName)
        End Function

        Public Shadows Property nMask As Short Implements OLSysIInterop71._SecFormOption.nMask
            Set(ByVal Value As Short)
                Me._realObject.Mask = Value
            End Set
            Get
                Return Me._realObject.Mask
            End Get
        End Property

        ''' <summary>
        ''' Both string setters in this class run the value through HandleString before assigning
        ''' it. The getters return the stored value directly.
        ''' </summary>
        Public Shadows Property sControlKey As String Implements OLSysIInterop71._SecFormOption.sControlKey
            Set(ByVal Value As String)
                Core.Tools.COMInteropHelper.HandleString(Value)
                Me._realObject.ControlKey = Value
            End Set
            Get
                Return Me._realObject.ControlKey
            End Get
        End Property

        Public Shadows Property sDescription As String Implements OLSysIInterop71._SecFormOption.sDescription
            Set(ByVal Value As String)
                Core.Tools.COMInteropHelper.HandleString(Value)
                Me._realObject.Description = Value
            End Set
            Get
                Return Me._realObject.Description
            End Get
        End Property

        ''' <summary>
        ''' No codes are defined for SecFormOption, so any lFunction raises error 5.
        ''' </summary>
        Public Shadows Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._SecFormOption.vntUniversal71
            Dim vntReturn As Object = Nothing
            Select Case lFunction
                Case Else
                    Err.Raise(5, "OLSysIInterop71.SecFormOption(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
            End Select
            Return vntReturn
        End Function

    End Class


    <System.Runtime.InteropServices.ProgIdAttribute("OLSysIInterop71.SecFormPermission"),
	 System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None),
	 System.Runtime.InteropServices.ComDefaultInterfaceAttribute(GetType(OLSysIInterop71._SecFormPermission)),
	 System.Runtime.InteropServices.Guid("71dd5271-2939-4a0f-8c9b-3f90b258addf")>
    Partial Public Class SecFormPermission
        Implements OLSysIInterop71.SecFormPermission

        ''' <summary>
        ''' Only a Friend constructor follows, so instances are created inside this assembly around
        ''' an existing Security.SecFormPermission.
        ''' </summary>
        Private _realObject As Security.SecFormPermission

        Friend Sub New(ByVal realObject As Security.SecFormPermission)
            MyBase.New()
            Me._realObject = realObject
        End Sub

        <System.Runtime.InteropServices.ComVisible(False)>
        Public ReadOnly Property GetRealObject As Security.SecFormPermission
            Get
                Return Me._realObject
            End Get
        End Property

        Public Shadows Function bUpdate() As Boolean Implements OLSysIInterop71._SecFormPermission.bUpdate
            Return Me._realObject.Update()
        End Function

        ''' <summary>
        ''' Same lazy cache as the collection properties of OLSecurity: when FormOptions is Nothing
        ''' the cache is cleared, otherwise one SecFormOptions wrapper is built and reused.
        ''' </summary>
        Public Shadows ReadOnly Property oFormOptions As OLSysIInterop71.SecFormOptions Implements OLSysIInterop71._SecFormPermission.oFormOptions
            Get
                If Me._realObject.FormOptions Is Nothing Then
                    Me._externalFormOptions = Nothing
                    Return Nothing
                Else
                    If Me._externalFormOptions Is Nothing Then
                        Me._externalFormOptions = New SecFormOptions(Me._realObject.FormOptions)
                    End If
                    Return Me._externalFormOptions
                End If
            End Get
        End Property

        Public Shadows Property sDescription As String Implements OLSysIInterop71._SecFormPermission.sDescription
            Set(ByVal Value As String)
                Core.Tools.COMInteropHelper.HandleString(Value)
                Me._realObject.Description = Value
            End Set
            Get
                Return Me._realObject.Description
            End Get
        End Property

        Public Shadows Property sFormName As String Implements OLSysIInterop71._SecFormPermission.sFormName
            Set(ByVal Value As String)
                Core.Tools.COMInteropHelper.HandleString(Value)
                Me._realObject.FormName = Value
            End Set
            Get
                Return Me._realObject.FormName
            End Get
        End Property

        ''' <summary>
        ''' The COM name sGroup maps to the Family property of the underlying object. SecPermission
        ''' uses the same mapping.
        ''' </summary>
        Public Shadows Property sGroup As String Implements OLSysIInterop71._SecFormPermission.sGroup
            Set(ByVal Value As String)
                Core.Tools.COMInteropHelper.HandleString(Value)
                Me._realObject.Family = Value
            End Set
            Get
                Return Me._realObject.Family
            End Get
        End Property



        ''' <summary>
        ''' No codes are defined for SecFormPermission, so every call raises error 5.
        ''' </summary>
        Public Shadows Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._SecFormPermission.vntUniversal71
            Dim vntReturn As Object = Nothing
            Select Case lFunction
                Case Else
                    Err.Raise(5, "OLSysIInterop71.SecFormPermission(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
            End Select
            Return vntReturn
        End Function

    End Class
    ''' <summary>
    ''' Holds no underlying object. Every call goes straight to Data.Devices.MainDevice or
    ''' DatabaseUserHelper, so all instances behave the same.
    ''' </summary>
    <System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None),
	 System.Runtime.InteropServices.ComDefaultInterfaceAttribute(GetType(OLSysIInterop71._SecMethods)),
	 System.Runtime.InteropServices.ProgIdAttribute("OLSysIInterop71.SecMethods"),
	 System.Runtime.InteropServices.Guid("551567bd-16ce-4104-89bb-8eabfaa017c1")>
    Public Class SecMethods
        Implements OLSysIInterop71.SecMethods


        ''' <summary>
        ''' All four strings go through HandleString, and then the Boolean from TrySetUserPassword
        ''' is returned to the caller.
        ''' </summary>
        Public Function gbTrySetUserPWD(
                                       ByVal sDataSourceName As String,
                                       ByVal sUser As String,
                                       ByVal sPwdOld As String,
                                       ByVal sPwdNew As String) As Boolean Implements OLSysIInterop71._SecMethods.gbTrySetUserPWD

            Core.Tools.COMInteropHelper.HandleString(sDataSourceName)
            Core.Tools.COMInteropHelper.HandleString(sUser)
            Core.Tools.COMInteropHelper.HandleString(sPwdOld)
            Core.Tools.COMInteropHelper.HandleString(sPwdNew)
            Return Data.Devices.MainDevice.TrySetUserPassword(sDataSourceName, sUser, sPwdOld, sPwdNew)

        End Function

        ''' <summary>
        ''' Same inputs and string handling as gbTrySetUserPWD, but it calls SetUserPassword and
        ''' returns no status to the COM caller.
        ''' </summary>
        Public Sub gSetUserPWD(
                             ByVal sDataSourceName As String,
                             ByVal sUser As String,
                             ByVal sPwdOld As String,
                             ByVal sPwdNew As String) Implements OLSysIInterop71._SecMethods.gSetUserPWD

            Core.Tools.COMInteropHelper.HandleString(sDataSourceName)
            Core.Tools.COMInteropHelper.HandleString(sUser)
            Core.Tools.COMInteropHelper.HandleString(sPwdOld)
            Core.Tools.COMInteropHelper.HandleString(sPwdNew)
            Data.Devices.MainDevice.SetUserPassword(sDataSourceName, sUser, sPwdOld, sPwdNew)
        End Sub

        ''' <summary>
        ''' Passes the name through HandleString and returns the result of GetInternalUserName as it
        ''' is.
        ''' </summary>
        Public Function gsOLUserName(ByVal sUser As String) As String Implements OLSysIInterop71._SecMethods.gsOLUserName
            Core.Tools.COMInteropHelper.HandleString(sUser)
            Return Data.Devices.MainDevice.GetInternalUserName(sUser)
        End Function

        ''' <summary>
        ''' Private, so it can be reached only through vntUniversal71 code 1, with the user name at
        ''' index 0 and the data source name at index 1.
        ''' </summary>
        Private Function bIsDefaultUserName(
                             ByVal sUserName As String,
                             ByVal sDatasourceName As String) As Boolean
            Core.Tools.COMInteropHelper.HandleString(sUserName)
            Core.Tools.COMInteropHelper.HandleString(sDatasourceName)

            Return Data.DBSecurity.DatabaseUserHelper.IsDefaultUserName(sUserName, sDatasourceName)
        End Function

        ''' <summary>
        ''' Reached through vntUniversal71 code 2, with the data source name as the only element
        ''' used.
        ''' </summary>
        Private Function bIsDefaultUserValid(ByVal sDatasourceName As String) As Boolean
            Core.Tools.COMInteropHelper.HandleString(sDatasourceName)

            Return Data.Devices.MainDevice.IsDefaultUserValid(sDatasourceName)
        End Function

        ''' <summary>
        ''' Unlike the OLSecurity dispatcher, this one converts elements with
        ''' ConversionHelper.ToString instead of CType. Example: nFunction = 1 with {"user", "ds"}
        ''' returns the Boolean from IsDefaultUserName, and nFunction = 2 with {"ds"} returns the
        ''' Boolean from IsDefaultUserValid.
        ''' </summary>
        Public Shadows Function vntUniversal71(
                           ByVal nFunction As Integer,
                           ByRef vntParams As System.Array) As Object Implements OLSysIInterop71._SecMethods.vntUniversal71

            Dim oReturn As Object = Nothing

            Select Case nFunction
                Case 1
                    oReturn = Me.bIsDefaultUserName(
                               Core.Tools.ConversionHelper.ToString(vntParams.GetValue(0)),
                               Core.Tools.ConversionHelper.ToString(vntParams.GetValue(1)))

                Case 2
                    oReturn = Me.bIsDefaultUserValid(
                               Core.Tools.ConversionHelper.ToString(vntParams.GetValue(0)))

                ' Any other code raises error 5 and names the code in the message, so oReturn is
                ' not returned.
                Case Else
                    Err.Raise(5, "OLSysIInterop71.SecMethods(vntUniversal)", "Nicht unterstützte Funktion " & nFunction.ToString & "!")

            End Select

            Return oReturn

        End Function
    End Class
    ''' <summary>
    ''' Wraps Security.SecOption. Rights are passed as Integer and cast to Security.UserRightType,
    ''' and the mask is narrowed from the COM Integer to Short on write.
    ''' </summary>
    <System.Runtime.InteropServices.ProgIdAttribute("OLSysIInterop71.SecOption"),
	 System.Runtime.InteropServices.ComDefaultInterfaceAttribute(GetType(OLSysIInterop71._SecOption)),
	 System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None),
	 System.Runtime.InteropServices.Guid("ed836e6b-42ba-4242-8f1b-ad1d01c6de53")>
    Public Class SecOption
        Implements OLSysIInterop71.SecOption

        Private _realObject As Security.SecOption

        Public Sub New()
            MyBase.New()
            Me._realObject = New Security.SecOption
        End Sub

        Friend Sub New(ByVal realObject As Security.SecOption)
            MyBase.New()
            Me._realObject = realObject
        End Sub

        <System.Runtime.InteropServices.ComVisible(False)>
        Public ReadOnly Property GetRealObject As Security.SecOption
            Get
                Return Me._realObject
            End Get
        End Property

        ''' <summary>
        ''' CType to the enum accepts any integer, including values that have no named member, so
        ''' this wrapper does not check lRights before SetRights receives it.
        ''' </summary>
        Public Shadows Function bSetRights(ByVal nUserType As OLSysIInterop71.SecUserEnum, ByVal sUserName As String, ByVal lRights As Integer) As Boolean Implements OLSysIInterop71._SecOption.bSetRights
            Core.Tools.COMInteropHelper.HandleString(sUserName)

            Return Me._realObject.SetRights(nUserType, sUserName, CType(lRights, Security.UserRightType))
        End Function

        Public Shadows Function bUpdate() As Boolean Implements OLSysIInterop71._SecOption.bUpdate
            Return Me._realObject.Update()
        End Function

        ''' <summary>
        ''' ValidateUser receives nManId widened with CInt, the enum value as given, and the user
        ''' name after HandleString. Its Boolean is returned unchanged.
        ''' </summary>
        Public Shadows Function bValidate(ByVal nManId As Short, ByVal nRight As OLSysIInterop71.SecRightsEnum, ByVal sUser As String) As Boolean Implements OLSysIInterop71._SecOption.bValidate
            Core.Tools.COMInteropHelper.HandleString(sUser)

            Return Me._realObject.ValidateUser(CInt(nManId), nRight, sUser)
        End Function

        ''' <summary>
        ''' Group variant of bValidate: same widening and string handling, but it calls
        ''' ValidateGroup.
        ''' </summary>
        Public Shadows Function bValidateGroup(ByVal nManId As Short, ByVal nRight As OLSysIInterop71.SecRightsEnum, ByVal sGroup As String) As Boolean Implements OLSysIInterop71._SecOption.bValidateGroup
            Core.Tools.COMInteropHelper.HandleString(sGroup)

            Return Me._realObject.ValidateGroup(CInt(nManId), nRight, sGroup)
        End Function

        ''' <summary>
        ''' Read side of bSetRights: the result of GetRights is returned as the COM Integer.
        ''' </summary>
        Public Shadows Function lGetRights(ByVal nUserType As OLSysIInterop71.SecUserEnum, ByVal sUserName As String) As Integer Implements OLSysIInterop71._SecOption.lGetRights
            Core.Tools.COMInteropHelper.HandleString(sUserName)

            Return Me._realObject.GetRights(nUserType, sUserName)
        End Function

        ''' <summary>
        ''' The setter narrows Integer to Short with CType. Under VB's default integer overflow
        ''' checking, a value outside -32768 to 32767 throws OverflowException: 40000 fails, while
        ''' 300 is stored as 300.
        ''' </summary>
        Public Shadows Property nMask As Integer Implements OLSysIInterop71._SecOption.nMask
            Set(ByVal Value As Integer)
                Me._realObject.Mask = CType(Value, Short)
            End Set
            Get
                Return Me._realObject.Mask
            End Get
        End Property

        Public Shadows Property sDescription As String Implements OLSysIInterop71._SecOption.sDescription
            Set(ByVal Value As String)
                Core.Tools.COMInteropHelper.HandleString(Value)
                Me._realObject.Description = Value
            End Set
            Get
                Return Me._realObject.Description
            End Get
        End Property

        Public Shadows Property sName As String Implements OLSysIInterop71._SecOption.sName
            Set(ByVal Value As String)
                Core.Tools.COMInteropHelper.HandleString(Value)
                Me._realObject.Name = Value
            End Set
            Get
                Return Me._realObject.Name
            End Get
        End Property

        Public Shadows Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._SecOption.vntUniversal71
            Dim vntReturn As Object = Nothing
            Select Case lFunction
                Case Else
                    Err.Raise(5, "OLSysIInterop71.SecOption(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
            End Select
            Return vntReturn
        End Function

    End Class
    ''' <summary>
    ''' Wraps Security.SecParameter, which has settable id, operator, user type, user name and two
    ''' untyped values, plus a read-only key.
    ''' </summary>
    <System.Runtime.InteropServices.ProgIdAttribute("OLSysIInterop71.SecParameter"),
	 System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None),
	 System.Runtime.InteropServices.ComDefaultInterfaceAttribute(GetType(OLSysIInterop71._SecParameter)),
	 System.Runtime.InteropServices.Guid("5dd63a62-44a0-4dbe-a1b2-cf5ff21296dd")>
    Public Class SecParameter
        Implements OLSysIInterop71.SecParameter

        Private _realObject As Security.SecParameter

        Public Sub New()
            MyBase.New()
            Me._realObject = New Security.SecParameter
        End Sub

        Friend Sub New(ByVal realObject As Security.SecParameter)
            MyBase.New()
            Me._realObject = realObject
        End Sub

        <System.Runtime.InteropServices.ComVisible(False)>
        Public ReadOnly Property GetRealObject As Security.SecParameter
            Get
                Return Me._realObject
            End Get
        End Property

        Public Shadows Property lId As Integer Implements OLSysIInterop71._SecParameter.lId
            Set(ByVal Value As Integer)
                Me._realObject.Id = Value
            End Set
            Get
                Return Me._realObject.Id
            End Get
        End Property

        Public Shadows Property nOperator As OLSysIInterop71.SecOperatorsEnum Implements OLSysIInterop71._SecParameter.nOperator
            Set(ByVal Value As OLSysIInterop71.SecOperatorsEnum)
                Me._realObject.Operator = Value
            End Set
            Get
                Return Me._realObject.Operator
            End Get
        End Property

        Public Shadows Property nUserType As OLSysIInterop71.SecUserEnum Implements OLSysIInterop71._SecParameter.nUserType
            Set(ByVal Value As OLSysIInterop71.SecUserEnum)
                Me._realObject.UserType = Value
            End Set
            Get
                Return Me._realObject.UserType
            End Get
        End Property

        Public Shadows ReadOnly Property sKey As String Implements OLSysIInterop71._SecParameter.sKey
            Get
                Return Me._realObject.Key
            End Get
        End Property

        Public Shadows Property sUserName As String Implements OLSysIInterop71._SecParameter.sUserName
            Set(ByVal Value As String)
                Core.Tools.COMInteropHelper.HandleString(Value)
                Me._realObject.UserName = Value
            End Set
            Get
                Return Me._realObject.UserName
            End Get
        End Property

        ''' <summary>
        ''' Stored as Object with no HandleString or conversion, so Value1 receives whatever type
        ''' the COM caller passes. vntValue2 below behaves the same way.
        ''' </summary>
        Public Shadows Property vntValue1 As Object Implements OLSysIInterop71._SecParameter.vntValue1
            Set(ByVal Value As Object)
                Me._realObject.Value1 = Value
            End Set
            Get
                Return Me._realObject.Value1
            End Get
        End Property

        Public Shadows Property vntValue2 As Object Implements OLSysIInterop71._SecParameter.vntValue2
            Set(ByVal Value As Object)
                Me._realObject.Value2 = Value
            End Set
            Get
                Return Me._realObject.Value2
            End Get
        End Property

        ''' <summary>
        ''' No codes are defined for SecParameter, so every call raises error 5.
        ''' </summary>
        Public Shadows Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._SecParameter.vntUniversal71
            Dim vntReturn As Object = Nothing
            Select Case lFunction
                Case Else
                    Err.Raise(5, "OLSysIInterop71.SecParameter(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
            End Select
            Return vntReturn
        End Function

    End Class
    <System.Runtime.InteropServices.ProgIdAttribute("OLSysIInterop71.SecPermission"),
	 System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None),
	 System.Runtime.InteropServices.ComDefaultInterfaceAttribute(GetType(OLSysIInterop71._SecPermission)),
	 System.Runtime.InteropServices.Guid("d7083023-bc6c-4b65-a66e-33cedaec0cb9")>
    Partial Public Class SecPermission
        Implements OLSysIInterop71.SecPermission

        ''' <summary>
        ''' Wraps Security.SecPermission. oOptions and oRules cache their collection wrappers in the
        ''' same way as the OLSecurity properties.
        ''' </summary>
        Private _realObject As Security.SecPermission

        Public Sub New()
            MyBase.New()
            Me._realObject = New Security.SecPermission
        End Sub

        Friend Sub New(ByVal realObject As Security.SecPermission)
            MyBase.New()
            Me._realObject = realObject
        End Sub

        <System.Runtime.InteropServices.ComVisible(False)>
        Public ReadOnly Property GetRealObject As Security.SecPermission
            Get
                Return Me._realObject
            End Get
        End Property

        Public Shadows Function bUpdate() As Boolean Implements OLSysIInterop71._SecPermission.bUpdate
            Return Me._realObject.Update()
        End Function

        ''' <summary>
        ''' Returns Nothing and clears the cache while Options is Nothing. Otherwise it builds one
        ''' SecOptions wrapper and hands back that same instance on later reads.
        ''' </summary>
        Public Shadows ReadOnly Property oOptions As OLSysIInterop71.SecOptions Implements OLSysIInterop71._SecPermission.oOptions
            Get
                If Me._realObject.Options Is Nothing Then
                    Me._externalOptions = Nothing
                    Return Nothing
                Else
                    If Me._externalOptions Is Nothing Then
                        Me._externalOptions = New SecOptions(Me._realObject.Options)
                    End If
                    Return Me._externalOptions
                End If
            End Get
        End Property

        ''' <summary>
        ''' Same caching as oOptions, applied to the Rules collection with a SecRules wrapper.
        ''' </summary>
        Public Shadows ReadOnly Property oRules As OLSysIInterop71.SecRules Implements OLSysIInterop71._SecPermission.oRules
            Get
                If Me._realObject.Rules Is Nothing Then
                    Me._externalRules = Nothing
                    Return Nothing
                Else
                    If Me._externalRules Is Nothing Then
                        Me._externalRules = New SecRules(Me._realObject.Rules)
                    End If
                    Return Me._externalRules
                End If
            End Get
        End Property

        Public Shadows Property sDescription As String Implements OLSysIInterop71._SecPermission.sDescription
            Set(ByVal Value As String)
                Core.Tools.COMInteropHelper.HandleString(Value)
                Me._realObject.Description = Value
            End Set
            Get
                Return Me._realObject.Description
            End Get
        End Property

        ''' <summary>
        ''' Like SecFormPermission, sGroup reads and writes the Family property of the underlying
        ''' object.
        ''' </summary>
        Public Shadows Property sGroup As String Implements OLSysIInterop71._SecPermission.sGroup
            Set(ByVal Value As String)
                Core.Tools.COMInteropHelper.HandleString(Value)
                Me._realObject.Family = Value
            End Set
            Get
                Return Me._realObject.Family
            End Get
        End Property

        Public Shadows Property sName As String Implements OLSysIInterop71._SecPermission.sName
            Set(ByVal Value As String)
                Core.Tools.COMInteropHelper.HandleString(Value)
                Me._realObject.Name = Value
            End Set
            Get
                Return Me._realObject.Name
            End Get
        End Property

        ''' <summary>
        ''' No codes are defined for SecPermission, so every call raises error 5 with the requested
        ''' number in the message.
        ''' </summary>
        Public Shadows Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._SecPermission.vntUniversal71
            Dim vntReturn As Object = Nothing
            Select Case lFunction
                Case Else
                    Err.Raise(5, "OLSysIInterop71.SecPermission(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
            End Select
            Return vntReturn
        End Function

    End Class
#End Region
End Namespace
