' Exposes a multi-user server context to COM callers as OLSysIInterop70.ServerMandant. The
' constructor stores a MultiUserContext, builds one RemoteRegistry and reads the server name.
' Semaphore, notification and connection id calls go to that context, and their results are
' wrapped in the interop classes Semaphore, SemaphoreCollection and Notification. Connection-info
' calls go to CurrentConnectionInfo and dump calls go to MultiUserServiceConnection. Public data
' sources are created lazily on first access, and each string argument first goes through
' COMInteropHelper.HandleString.
Imports Renlarex.OfficeLine.Interop70
Imports System.Runtime.InteropServices
Imports Renlarex.OfficeLine.Data.Configuration
Imports Renlarex.MultiUser.OfficeLine
Imports Renlarex.Core.Tools
Imports Renlarex.Core.MultiUser

Namespace Interop70
<ComDefaultInterface(GetType(OLSysIInterop70._ServerMandant))> _
<ProgId("OLSysIInterop70.ServerMandant")> <Guid("d5f01eb8-3905-4a77-a845-3b65a7654c8f")> _
<ClassInterface(ClassInterfaceType.None)> _
Partial Public Class ServerMandant
    Implements OLSysIInterop70.ServerMandant

    ''' <summary>
    ''' Created once per instance and returned by oRegistry, so every caller of oRegistry on this
    ''' object gets the same wrapper.
    ''' </summary>
    Dim _remoteRegistry As RemoteRegistry
    ''' <summary>
    ''' Read from the common settings in the constructor. sName keeps returning this value even if
    ''' the setting changes later.
    ''' </summary>
    Dim _serverName As String
    Dim _multiUserContext As MultiUserContext

    Friend Sub New(ByVal multiUserContext As MultiUserContext)
        '   Remember the multiUserContext context
        Me._multiUserContext = multiUserContext

        ' Uses the public RemoteRegistry constructor, so the wrapped registry access comes from
        ' the configuration service, not from the multi-user context.
        _remoteRegistry = New RemoteRegistry
        _serverName = Renlarex.Settings.OfficeLine.ConfigurationService.CommonSettings.ServerName
    End Sub

    Public Function bDump(ByVal sServer As String, ByVal sGuid As String, ByVal sFile As String) As Boolean Implements OLSysIInterop70.ServerMandant.bDump
        COMInteropHelper.HandleString(sServer)
        COMInteropHelper.HandleString(sGuid)
        COMInteropHelper.HandleString(sFile)

        ' Does not touch this object's context. Server, guid and file go straight to the shared
        ' MultiUserServiceConnection.DumpConnectionInfo, and its Boolean result is returned.
        Return MultiUserServiceConnection.DumpConnectionInfo(sServer, sGuid, sFile)
    End Function

    Public ReadOnly Property bTerminalServerClient() As Boolean Implements OLSysIInterop70.ServerMandant.bTerminalServerClient
        Get
            Return WtsSupport.IsTerminalServerClient()
        End Get
    End Property

    '   The connection id (aka channel) for message communication with the server process
    Public ReadOnly Property lConnectionID() As Integer Implements OLSysIInterop70.ServerMandant.lConnectionID
        Get
            ' Read from the context on every access rather than cached here.
            Return Me._multiUserContext.ConnectionId
        End Get
    End Property

    'Trigger the file as modified. Generates client server messages are appropriate
    Public Sub Notify(ByVal sSemaphore As String) Implements OLSysIInterop70.ServerMandant.Notify
        COMInteropHelper.HandleString(sSemaphore)
        Me._multiUserContext.TriggerNotification(sSemaphore)
    End Sub

    Public Function oCreateNotification(ByVal sSemaphore As String, Optional ByVal hWnd As Integer = 0) As OLSysIInterop70.Notification Implements OLSysIInterop70.ServerMandant.oCreateNotification
        COMInteropHelper.HandleString(sSemaphore)
        ' Every call subscribes through the context again and wraps the result in a new
        ' Notification, so two calls with the same name give two separate wrapper objects.
        Return New Notification(Me._multiUserContext.SubscribeNotification(sSemaphore))
    End Function

    'Build a semaphore Object
    Public Function oCreateSemaphore(ByVal sName As String, ByVal sAtom As String, ByVal nMode As OLSysIInterop70.SemaphoreEnum, Optional ByVal bWaitOnLock As Boolean = True) As OLSysIInterop70.Semaphore Implements OLSysIInterop70.ServerMandant.oCreateSemaphore
        COMInteropHelper.HandleString(sName)
        COMInteropHelper.HandleString(sAtom)
        ' The semaphore is acquired through the context before the wrapper is built. The outcome
        ' of that attempt is then visible on the returned object's bFailed, and the caller can try
        ' again with Retry.
        Return New Semaphore(Me._multiUserContext.AquireSemaphore(sName, sAtom, nMode))
    End Function

    'Build a semaphore collection
    Public Function oCreateSemaphoreCollection() As OLSysIInterop70.SemaphoreCollection Implements OLSysIInterop70.ServerMandant.oCreateSemaphoreCollection
        ' Each call creates a fresh semaphore context. Semaphores are later added to it one by one
        ' through SemaphoreCollection.Add.
        Return New SemaphoreCollection(Me._multiUserContext.CreateSemaphoreContext())
    End Function

    'get a Collection to all public data sources
    Public ReadOnly Property oPublicDataSources() As OLSysIInterop70.PublicDataSources Implements OLSysIInterop70.ServerMandant.oPublicDataSources
        Get
            ' On first read, builds the data sources with a new settings manager and calls
            ' bRefresh once. Later reads return the same instance without refreshing again.
            If (_publicDataSources Is Nothing) Then
                _publicDataSources = New PublicDataSources(New PublicDataSourcesSettingsManager())
                _publicDataSources.bRefresh()
            End If
            Return _publicDataSources
        End Get
    End Property

    'get a remote registry representation 
    Public ReadOnly Property oRegistry() As OLSysIInterop70.RemoteRegistry Implements OLSysIInterop70.ServerMandant.oRegistry
        Get
            Return Me._remoteRegistry
        End Get
    End Property

    '   The application context
    Public ReadOnly Property sAppName() As String Implements OLSysIInterop70.ServerMandant.sAppName
        Get
            ' The name comes from the context's parameters, not from the server settings used by
            ' sName.
            Return Me._multiUserContext.Parameters.RealApplicationName
        End Get
    End Property

    'get the connection string for a given user
    Public Function sGetConnectionInfo(ByVal sApp As String, sUser As String) As String Implements OLSysIInterop70.ServerMandant.sGetConnectionInfo
        COMInteropHelper.HandleString(sApp)
        COMInteropHelper.HandleString(sUser)
        ' Connection info comes from CurrentConnectionInfo rather than from the multi-user
        ' context, and the result string is returned unchanged.
        Return CurrentConnectionInfo.GetConnectionInfo(sApp, sUser)
    End Function

    'Determine whether the ConnectionInfo could be deleted
    Public Function bResetConnectionInfo(ByVal sApp As String) As Boolean Implements OLSysIInterop70.ServerMandant.bResetConnectionInfo
        COMInteropHelper.HandleString(sApp)
        ' The Boolean result of ResetConnectionInfo is returned directly to the COM caller.
        Return CurrentConnectionInfo.ResetConnectionInfo(sApp)
    End Function

    'Determines whether the server could set the ConnectionInfo
    Public Function bSetConnectionInfo(ByVal sApp As String, ByVal sUser As String, ByVal sDatabase As String, ByVal sPWD As String) As Boolean Implements OLSysIInterop70.ServerMandant.bSetConnectionInfo
        COMInteropHelper.HandleString(sApp)
        COMInteropHelper.HandleString(sUser)
        COMInteropHelper.HandleString(sDatabase)
        COMInteropHelper.HandleString(sPWD)
        Return CurrentConnectionInfo.SetConnectionInfo(sApp, sUser, sPWD)
    End Function

    '   The server name
    Public ReadOnly Property sName() As String Implements OLSysIInterop70.ServerMandant.sName
        Get
            Return Me._serverName
        End Get
    End Property

    Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object Implements OLSysIInterop70.ServerMandant.vntUniversal70
        Select Case lngFunction
            Case Else
                ' Every function number reaches Case Else and raises VB error 5 with "unsupported
                ' function N!". LTrim removes the leading space Str adds, so 3 gives "3".
                Err.Raise(5, "OLSysIInterop70.ServerMandant(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
                Return Nothing
        End Select
    End Function
End Class
End Namespace
