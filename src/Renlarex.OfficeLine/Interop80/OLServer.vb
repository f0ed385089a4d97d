' Gives COM clients one server object that bundles multi-user services, remote registry access and
' connection settings. A MultiUserServiceConnection created with each instance acts as both the
' semaphore provider and the notification provider until ServiceClose disposes it. The constructor
' builds a RemoteRegistry for the configured server and keeps its provider for the RemoteReg
' members. The connection-info, dump and terminal-server members call class-level services and do
' not touch instance state. Dispose releases only the remote registry provider, so a client that
' used the service connection also calls ServiceClose.
Option Explicit On
Option Strict On

Imports Renlarex.OfficeLine.Shared

Imports Renlarex.OfficeLine.Security
Imports Renlarex.OfficeLine.Data

Imports Renlarex.Core.MultiUser

Imports Renlarex.OfficeLine.Interop80.TypeConversions
Imports Renlarex.Core.Tools.COMInteropHelper

Namespace Interop80

<System.Runtime.InteropServices.ProgIdAttribute("OLSysIInterop80.OLServer"), _
 System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None), _
 System.Runtime.InteropServices.GuidAttribute("d5fad00b-bedb-43b8-9172-5575bc52e900"), _
 System.Runtime.InteropServices.ComDefaultInterfaceAttribute(GetType(OLSysIInterop80._OLServer))> _
Partial Public Class OLServer
    Implements OLSysIInterop80.OLServer

    Private _remoteRegistry As RemoteRegistry
    Private _remoteRegistryProvider As IRemoteRegistryProvider

    ''' <summary>
    ''' Field initializers run before the constructor body, so this name from the common settings is
    ''' already set when New builds the remote registry for it. RemoteRegServerName can replace it
    ''' later.
    ''' </summary>
    Private _serverName As String = Renlarex.Settings.OfficeLine.ConfigurationService.CommonSettings.ServerName

    ''' <summary>
    ''' One connection per OLServer instance; ServiceClose sets it to Nothing and it is not
    ''' recreated afterwards.
    ''' </summary>
    Private _serviceConnection As New MultiUserServiceConnection

    Public Sub New()
        ' DirectCast expects the OfficeLine ConfigurationAccess implementation, and any other
        ' implementation throws InvalidCastException here.
        Dim defaultKey As String = DirectCast(Renlarex.Settings.OfficeLine.ConfigurationService.ConfigurationAccess, Renlarex.Settings.OfficeLine.ConfigurationAccess).RemoteRegistryDefaultKey
        _remoteRegistry = New RemoteRegistry(New Renlarex.Core.Settings.RemoteRegistryAccess(defaultKey, _serverName))
        ' The provider is taken from the wrapped real object of _remoteRegistry, so oRegistry and
        ' the RemoteReg members go through the same registry object.
        _remoteRegistryProvider = _remoteRegistry.GetRealObject.RemoteRegistryProvider
    End Sub

#Region "Service Interface"
    Public Function bCreate(ByVal oErrors As OLSysIInterop80.ErrorCollection) As Boolean Implements OLSysIInterop80.OLServer.bCreate

        Dim currentErrors As ApplicationStateInfo
        ' DirectCast requires this namespace's ErrorCollection. Nothing is allowed, and then a
        ' failed check only returns False.
        currentErrors = If(oErrors Is Nothing, Nothing, DirectCast(oErrors, ErrorCollection).GetRealObject)

        Try
            ' Any exception from the server check becomes False, and the exception is appended to
            ' the caller's errors when a collection was given.
            MultiUser.OfficeLine.MultiUserSession.ValidateServerConnection()
        Catch ex As Exception
            If currentErrors IsNot Nothing Then currentErrors.AppendException(ex)
            Return False
        End Try

        Return True
    End Function

#End Region

#Region "Remote registry"
    Public ReadOnly Property oRegistry() As OLSysIInterop80.RemoteRegistry Implements OLSysIInterop80.OLServer.oRegistry
        Get
            Return _remoteRegistry
        End Get
    End Property

#End Region

#Region "MultiUser"

    Public ReadOnly Property lConnectionID() As Integer Implements OLSysIInterop80.OLServer.lConnectionID
        Get
            ' Reads from the service connection, so it needs to be called before ServiceClose.
            Return _serviceConnection.ServiceId
        End Get
    End Property

    Public ReadOnly Property sName() As String Implements OLSysIInterop80.OLServer.sName
        Get
            If _serviceConnection IsNot Nothing Then _serviceConnection.GetConnectionParameter("Server.Name")

            ' Returns the name held in _serverName, which RemoteRegServerName can change.
            Return _serverName
        End Get
    End Property

    Public Function bDump(ByVal sServer As String, ByVal sGuid As String, ByVal sFile As String) As Boolean Implements OLSysIInterop80.OLServer.bDump

        HandleString(sServer)
        HandleString(sGuid)
        HandleString(sFile)

        ' Class-level call that writes information for the given server and GUID to sFile without
        ' using this instance's connection.
        Return MultiUserServiceConnection.DumpConnectionInfo(sServer, sGuid, sFile)
    End Function
    Public Sub ServiceClose() Implements OLSysIInterop80.OLServer.ServiceClose
        ' Repeated calls return here, so ServiceClose can be called more than once.
        If _serviceConnection Is Nothing Then Return ' nothing to do

        If Not _serviceConnection Is Nothing Then
            _serviceConnection.Dispose()
            _serviceConnection = Nothing
        End If

    End Sub
#End Region

#Region "Semaphoren"

    Private ReadOnly Property SemaphoreProvider() As Renlarex.Core.MultiUser.ISemaphoreProvider
        Get
            ' The service connection acts as the semaphore provider. After ServiceClose this is
            ' Nothing, which is why SemaphoreUnlock, sLockStation and sLockUser test it first.
            Return _serviceConnection
        End Get
    End Property

    Public Function oCreateSemaphore(ByVal sName As String, ByVal sAtom As String, ByVal nMode As OLSysIInterop80.SemaphoreEnum, Optional ByVal bWaitOnLock As Boolean = True) As OLSysIInterop80.Semaphore Implements OLSysIInterop80.OLServer.oCreateSemaphore
        HandleString(sName)
        HandleString(sAtom)

        ' The COM SemaphoreEnum is converted by its number to SemaphoreLockMode before the
        ' semaphore is acquired and wrapped for COM.
        Return New Semaphore(Renlarex.Core.MultiUser.Semaphore.AquireSemaphore(SemaphoreProvider, sName, sAtom, CType(nMode, Renlarex.Core.MultiUser.SemaphoreLockMode)))
    End Function

    Public Function bSemaphoreLock(ByVal sSemaphore As String, ByVal sAtom As String, ByVal nMode As Short, ByVal bWaitOnLock As Boolean) As Boolean Implements OLSysIInterop80.OLServer.bSemaphoreLock
        ' nMode arrives as a Short and is cast by number to SemaphoreLockMode, and SetLock's
        ' result is returned directly.
        Return SemaphoreProvider.SetLock(sSemaphore, sAtom, CType(nMode, Renlarex.Core.MultiUser.SemaphoreLockMode))
    End Function

    Public Sub SemaphoreUnlock(ByVal sSemaphore As String, ByVal sAtom As String, ByVal nMode As Short) Implements OLSysIInterop80.OLServer.SemaphoreUnlock
        If SemaphoreProvider IsNot Nothing Then
            SemaphoreProvider.ReleaseLock(sSemaphore, sAtom, CType(nMode, Renlarex.Core.MultiUser.SemaphoreLockMode))
        End If

    End Sub

    Public Function sLockStation() As String Implements OLSysIInterop80.OLServer.sLockStation

        If SemaphoreProvider IsNot Nothing Then
            Return SemaphoreProvider.LockStation
        Else
            ' With no provider, the lock station and the lock user come back as empty strings
            ' rather than Nothing.
            Return String.Empty
        End If
    End Function

    Public Function sLockUser() As String Implements OLSysIInterop80.OLServer.sLockUser
        If SemaphoreProvider IsNot Nothing Then
            Return SemaphoreProvider.LockUser
        Else
            Return String.Empty
        End If
    End Function

    Public Function oCreateSemaphoreCollection() As OLSysIInterop80.SemaphoreCollection Implements OLSysIInterop80.OLServer.oCreateSemaphoreCollection
        ' The new collection gets a SemaphoreContext bound to the provider current at the time of
        ' the call.
        Return New SemaphoreCollection(New Renlarex.Core.MultiUser.SemaphoreContext(SemaphoreProvider))
    End Function

#End Region

#Region "Notifikationen"

    Private ReadOnly Property NotificationProvider() As INotificationProvider
        Get
            ' The same connection as SemaphoreProvider, used through its notification interface.
            Return _serviceConnection
        End Get
    End Property

    Public Sub Notify(ByVal sSemaphore As String) Implements OLSysIInterop80.OLServer.Notify
        HandleString(sSemaphore)

        ' Triggers by the same semaphore name that oCreateNotification subscribes with.
        NotificationProvider.Trigger(sSemaphore)
    End Sub

    Public Function oCreateNotification(ByVal sSemaphore As String, Optional ByVal hWnd As Integer = 0) As OLSysIInterop80.Notification Implements OLSysIInterop80.OLServer.oCreateNotification
        HandleString(sSemaphore)
        ' Subscribes on the connection and wraps the subscription in a COM Notification object.
        Return New Notification(Renlarex.Core.MultiUser.Notification.Subscribe(NotificationProvider, sSemaphore))
    End Function

#End Region

#Region "Connectioninfo"

    Public Function sGetConnectionInfo(ByVal sApp As String, ByVal sUser As String) As String Implements OLSysIInterop80.OLServer.sGetConnectionInfo
        HandleString(sApp)
        HandleString(sUser)

        ' Connection info is kept in CurrentConnectionInfo and looked up by application and user,
        ' not in this instance.
        Return Renlarex.OfficeLine.Data.Configuration.CurrentConnectionInfo.GetConnectionInfo(sApp, sUser)
    End Function

    Public Function bResetConnectionInfo(ByVal sApp As String) As Boolean Implements OLSysIInterop80.OLServer.bResetConnectionInfo
        HandleString(sApp)

        Return Renlarex.OfficeLine.Data.Configuration.CurrentConnectionInfo.ResetConnectionInfo(sApp)
    End Function

    Public Function bSetConnectionInfo(ByVal sApp As String, ByVal sUser As String, ByVal sDatabase As String, ByVal sPWD As String) As Boolean Implements OLSysIInterop80.OLServer.bSetConnectionInfo
        HandleString(sApp)
        HandleString(sUser)
        HandleString(sDatabase)
        HandleString(sPWD)

        Return Renlarex.OfficeLine.Data.Configuration.CurrentConnectionInfo.SetConnectionInfo(sApp, sUser, sPWD)
    End Function

#End Region

#Region "TerminlServer"
    Public ReadOnly Property bTerminalServerClient() As Boolean Implements OLSysIInterop80.OLServer.bTerminalServerClient
        Get
            Return Renlarex.Core.Tools.WtsSupport.IsTerminalServerClient()
        End Get
    End Property

#End Region

#Region "PublicDataSources"
    Public ReadOnly Property oPublicDataSources() As OLSysIInterop80.PublicDataSources Implements OLSysIInterop80.OLServer.oPublicDataSources
        Get
            If _publicDataSources Is Nothing Then
                ' Built on first access and refreshed once; later reads return the cached object
                ' without refreshing it again.
                _publicDataSources = New PublicDataSources(New Data.Configuration.PublicDataSourcesSettingsManager)
                _publicDataSources.bRefresh()
            End If
            Return _publicDataSources
        End Get
    End Property
#End Region

#Region "Remoteregistry"

    Public Property RemoteRegServerName() As String Implements OLSysIInterop80.OLServer.RemoteRegServerName
        Get
            Return _serverName
        End Get
        Set(ByVal Value As String)
            Dim fResetCfgLevels As Boolean
            ' A case-insensitive comparison with the provider's current name decides the reset.
            ' Changing SRV01 to srv01 keeps the configuration levels, while SRV01 to SRV02 resets
            ' them.
            fResetCfgLevels = Not (String.Compare(_remoteRegistryProvider.ServerName, Value, StringComparison.OrdinalIgnoreCase) = 0)
            _serverName = Value
            ' Both the field and the provider are updated, so sName and later registry calls use
            ' the new server.
            _remoteRegistryProvider.ServerName = _serverName

            If fResetCfgLevels Then
                ' The reset runs after the provider already points at the new server.
                DirectCast(Renlarex.Settings.OfficeLine.ConfigurationService.ConfigurationAccess, Renlarex.Settings.OfficeLine.ConfigurationAccess).ResetRemoteRegistry()
            End If
        End Set
    End Property

    Public Property RemoteRegSubkey() As String Implements OLSysIInterop80.OLServer.RemoteRegSubKey
        Get
            Return _remoteRegistryProvider.SubKey
        End Get
        Set(value As String)
            _remoteRegistryProvider.SubKey = value
        End Set
    End Property

    Public Function RemoteRegReadValue(ByVal sKey As String, ByVal sValue As String, ByRef vntData As Object) As Integer Implements OLSysIInterop80.OLServer.RemoteRegReadValue
        HandleString(sKey)
        HandleString(sValue)

        Dim rc As RemoteRegistryResult

        Dim s As String = String.Empty
        Dim d As Integer = 0

        ' Tries a string read first, and only a WrongDatatype result triggers a second read as
        ' Int32. Any other failure returns its code and leaves vntData as the caller passed it.
        rc = _remoteRegistryProvider.ReadStringValue(sKey, sValue, s)
        If rc = RemoteRegistryResult.Success Then
            vntData = s
        Else
            If rc = RemoteRegistryResult.WrongDatatype Then
                rc = _remoteRegistryProvider.ReadInt32Value(sKey, sValue, d)
                If rc = RemoteRegistryResult.Success Then
                    vntData = d
                End If
            End If
        End If

        ' Returns the code of the last read attempted, converted from RemoteRegistryResult to
        ' Integer.
        Return rc
    End Function

    Public Function RemoteRegWriteValue(ByVal sKey As String, ByVal sValue As String, ByVal vntData As Object) As Integer Implements OLSysIInterop80.OLServer.RemoteRegWriteValue
        HandleString(sKey)
        HandleString(sValue)

        ' Integer and Short values are written as Int32. Anything else, such as a Long 5 or a
        ' Double 1.5, is stored as the invariant-culture string "5" or "1.5", so the decimal
        ' separator does not depend on the user's locale.
        If TypeOf vntData Is Integer Or TypeOf vntData Is Short Then
            Return _remoteRegistryProvider.WriteInt32Value(sKey, sValue, CInt(vntData))
        Else
            Dim sData As String = Convert.ToString(vntData, System.Globalization.CultureInfo.InvariantCulture)
            Return _remoteRegistryProvider.WriteStringValue(sKey, sValue, sData)
        End If
    End Function

    Public Function RemoteRegDeleteEntry(ByVal sKey As String, Optional ByVal sValue As String = "") As Integer Implements OLSysIInterop80.OLServer.RemoteRegDeleteEntry
        HandleString(sKey)
        HandleString(sValue)

        ' An empty or omitted value name deletes the whole key, while a named value deletes only
        ' that value.
        If String.IsNullOrEmpty(sValue) Then
            Return _remoteRegistryProvider.DeleteKey(sKey)
        Else
            Return _remoteRegistryProvider.DeleteValue(sKey, sValue)
        End If
    End Function

    Public Function RemoteRegEnumKeyCol(ByVal sKey As String, ByRef colResult As VBA.Collection) As Integer Implements OLSysIInterop80.OLServer.RemoteRegEnumKeyCol
        HandleString(sKey)

        Dim rc As Integer
        Dim astrSubkeys As String() = Nothing

        rc = _remoteRegistryProvider.GetSubkeyNames(sKey, astrSubkeys)

        ' The collection is built even when enumeration fails, and a Nothing array gives an empty
        ' collection, so callers check the return code.
        colResult = CreateVBACollectionFromArray(astrSubkeys)

        Return rc
    End Function

    Public Function RemoteRegEnumValueCol(ByVal sKey As String, ByRef colResult As VBA.Collection) As Integer Implements OLSysIInterop80.OLServer.RemoteRegEnumValueCol
        HandleString(sKey)

        Dim rc As Integer
        Dim astrValues As String() = Nothing

        rc = _remoteRegistryProvider.GetValueNames(sKey, astrValues)

        colResult = CreateVBACollectionFromArray(astrValues)

        Return rc
    End Function

    ''' <summary>
    ''' Adds the strings in array order as unkeyed items of a new VBA collection.
    ''' </summary>
    Private Shared Function CreateVBACollectionFromArray(ByVal aStringValues As String()) As VBA.Collection
        Dim col As VBA.Collection = VBACollectionHelper.NewVBACollection

        If (aStringValues IsNot Nothing) Then
            For Each sValue As String In aStringValues
                col.Add(Item:=sValue)
            Next
        End If

        Return col

    End Function

#End Region

#Region "Destruktor"
    Public Sub Dispose() Implements OLSysIInterop80.OLServer.Dispose
        ' Releases only the remote registry provider; ServiceClose closes the service connection
        ' separately.
        DirectCast(_remoteRegistryProvider, IDisposable).Dispose()
    End Sub

#End Region

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining Or System.Runtime.CompilerServices.MethodImplOptions.NoOptimization)> _
    Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80.OLServer.vntUniversal80

        Dim mobjErr As Integer = lFunction

        ' Raises error 5 naming the function number for every lFunction value.
        Err.Raise(5, "OLSysIInterop80.OLServer" & "(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")

    End Function

End Class

End Namespace
