' Exposes one multi-user server session to COM. It covers the connection id, notifications,
' semaphores, the registry, public data sources and per-application connection info. The
' constructor keeps the MultiUserContext and builds a RemoteRegistry from configuration. It also
' captures the server name once. Semaphore, semaphore collection and notification members each
' wrap a fresh object from the context on every call. Public data sources are built lazily and
' then cached. The connection-info and dump members go to static helpers, not the context. String
' arguments pass through COMInteropHelper.HandleString before they are forwarded.
Option Explicit On
Option Strict On
Imports Renlarex.OfficeLine.Interop71
Imports Renlarex.MultiUser.OfficeLine
Imports Renlarex.Core.Tools
Imports System.Runtime.InteropServices

Namespace Interop71

''' <summary>
''' Kapselt die VB6-ServerMandant-Kompatibilität
''' </summary>
<ComDefaultInterface(GetType(OLSysIInterop71._ServerMandant)),
ProgId("OLSysIInterop71.ServerMandant"),
Guid("9521467e-62ed-4c5e-ac21-e0124f5d83a2"),
ClassInterface(ClassInterfaceType.None)>
Public Class ServerMandant
    Implements OLSysIInterop71.ServerMandant

    ''' <summary>
    ''' Created once in the constructor through RemoteRegistry's parameterless constructor, so it
    ''' uses the configured remote registry access, and oRegistry always returns this same instance.
    ''' </summary>
    Private _remoteRegistry As RemoteRegistry
    Private _serverName As String
    ''' <summary>
    ''' Session context; every connection, notification and semaphore member goes through it.
    ''' </summary>
    Private _multiUserContext As MultiUserContext

    ''' <summary>
    ''' Friend, so COM clients receive instances only from .NET code in this assembly. The server
    ''' name is read from CommonSettings here and is not refreshed later.
    ''' </summary>
    Friend Sub New(ByVal multiUserContext As MultiUserContext)
        Me._multiUserContext = multiUserContext
        _remoteRegistry = New RemoteRegistry()
        _serverName = Renlarex.Settings.OfficeLine.ConfigurationService.CommonSettings.ServerName
    End Sub

    ''' <summary>
    ''' Independent of this session's context; the server and guid are supplied by the caller, and
    ''' the Boolean result comes from DumpConnectionInfo.
    ''' </summary>
    Public Function bDump(ByVal sServer As String, ByVal sGuid As String, ByVal sFile As String) As Boolean Implements OLSysIInterop71.ServerMandant.bDump
        COMInteropHelper.HandleString(sServer)
        COMInteropHelper.HandleString(sGuid)
        COMInteropHelper.HandleString(sFile)
        Return Renlarex.Core.MultiUser.MultiUserServiceConnection.DumpConnectionInfo(sServer, sGuid, sFile)
    End Function

    Public ReadOnly Property bTerminalServerClient() As Boolean Implements OLSysIInterop71.ServerMandant.bTerminalServerClient
        Get
            Return WtsSupport.IsTerminalServerClient()
        End Get
    End Property

    Public ReadOnly Property lConnectionID() As Integer Implements OLSysIInterop71.ServerMandant.lConnectionID
        Get
            Return _multiUserContext.ConnectionId
        End Get
    End Property

    ''' <summary>
    ''' Triggers the notification on the named semaphore through the context; oCreateNotification
    ''' subscribes to the same name.
    ''' </summary>
    Public Sub Notify(ByVal sSemaphore As String) Implements OLSysIInterop71.ServerMandant.Notify
        COMInteropHelper.HandleString(sSemaphore)
        _multiUserContext.TriggerNotification(sSemaphore)
    End Sub

    Public Function oCreateNotification(ByVal sSemaphore As String, Optional ByVal hWnd As Integer = 0) As OLSysIInterop71.Notification Implements OLSysIInterop71.ServerMandant.oCreateNotification
        COMInteropHelper.HandleString(sSemaphore)
        Return New Notification(_multiUserContext.SubscribeNotification(sSemaphore))
    End Function
    Public Function oCreateSemaphore(ByVal sName As String, ByVal sAtom As String, ByVal nMode As OLSysIInterop71.SemaphoreEnum, Optional ByVal bWaitOnLock As Boolean = True) As OLSysIInterop71.Semaphore Implements OLSysIInterop71.ServerMandant.oCreateSemaphore
        COMInteropHelper.HandleString(sName)
        COMInteropHelper.HandleString(sAtom)
        ' Each call acquires through the context and returns a new wrapper, so two calls with the
        ' same name give two separate Semaphore objects.
        Return New Semaphore(_multiUserContext.AquireSemaphore(sName, sAtom, nMode))
    End Function
    Public Function oCreateSemaphoreCollection() As OLSysIInterop71.SemaphoreCollection Implements OLSysIInterop71.ServerMandant.oCreateSemaphoreCollection
        ' A new empty context per call; semaphores are added later through
        ' SemaphoreCollection.Add.
        Return New SemaphoreCollection(_multiUserContext.CreateSemaphoreContext())
    End Function

    ''' <summary>
    ''' Nothing until oPublicDataSources is first read.
    ''' </summary>
    Private _publicDataSources As PublicDataSources

    Public ReadOnly Property oPublicDataSources() As OLSysIInterop71.PublicDataSources Implements OLSysIInterop71.ServerMandant.oPublicDataSources
        Get
            ' On first access, the object is built with a new settings manager and bRefresh runs
            ' once. Later reads return the cached instance without refreshing.
            If _publicDataSources Is Nothing Then
                _publicDataSources = New PublicDataSources(New Renlarex.OfficeLine.Data.Configuration.PublicDataSourcesSettingsManager())
                _publicDataSources.bRefresh("")
            End If
            Return _publicDataSources
        End Get
    End Property

    Public ReadOnly Property oRegistry() As OLSysIInterop71.RemoteRegistry Implements OLSysIInterop71.ServerMandant.oRegistry
        Get
            Return _remoteRegistry
        End Get
    End Property

    Public ReadOnly Property sAppName() As String Implements OLSysIInterop71.ServerMandant.sAppName
        Get
            Return _multiUserContext.Parameters.RealApplicationName
        End Get
    End Property

    ''' <summary>
    ''' Looked up by application and user through CurrentConnectionInfo, independent of this
    ''' session's context.
    ''' </summary>
    Public Function sGetConnectionInfo(ByVal sApp As String, ByVal sUser As String) As String Implements OLSysIInterop71.ServerMandant.sGetConnectionInfo
        COMInteropHelper.HandleString(sApp)
        COMInteropHelper.HandleString(sUser)
        Return Renlarex.OfficeLine.Data.Configuration.CurrentConnectionInfo.GetConnectionInfo(sApp, sUser)
    End Function

    Public Function bResetConnectionInfo(ByVal sApp As String) As Boolean Implements OLSysIInterop71.ServerMandant.bResetConnectionInfo
        COMInteropHelper.HandleString(sApp)
        Return Renlarex.OfficeLine.Data.Configuration.CurrentConnectionInfo.ResetConnectionInfo(sApp)
    End Function

    ''' <summary>
    ''' Delegates to CurrentConnectionInfo.SetConnectionInfo with the application, user and
    ''' password, and returns its Boolean result.
    ''' </summary>
    Public Function bSetConnectionInfo(ByVal sApp As String, ByVal sUser As String, ByVal sDatabase As String, ByVal sPWD As String) As Boolean Implements OLSysIInterop71.ServerMandant.bSetConnectionInfo
        COMInteropHelper.HandleString(sApp)
        COMInteropHelper.HandleString(sUser)
        COMInteropHelper.HandleString(sDatabase)
        COMInteropHelper.HandleString(sPWD)
        Return Renlarex.OfficeLine.Data.Configuration.CurrentConnectionInfo.SetConnectionInfo(sApp, sUser, sPWD)
    End Function

    ''' <summary>
    ''' Returns the value captured in the constructor, so configuration changes after construction
    ''' are not seen.
    ''' </summary>
    Public ReadOnly Property sName() As String Implements OLSysIInterop71.ServerMandant.sName
        Get
            Return _serverName
        End Get
    End Property

    ''' <summary>
    ''' Every function number falls into Case Else, so each call raises VB error 5 with the number
    ''' in the message.
    ''' </summary>
    Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71.ServerMandant.vntUniversal71
        Select Case lFunction
            Case Else
                'unbekannter Funktionsaufruf
                Err.Raise(5, "OLSysIInterop71.ServerMandant(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
        End Select
    End Function
End Class
End Namespace
