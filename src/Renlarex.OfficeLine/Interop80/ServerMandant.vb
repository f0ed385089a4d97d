' Acts as the COM entry point to one client's multi-user services, delegating most work to the
' MultiUserContext passed in at construction. Semaphores, semaphore collections and notifications
' are obtained from that context and wrapped in their COM classes before they are returned, so COM
' callers only see the wrappers. The registry wrapper and the server name are set in the
' constructor. The public data sources are built lazily on first read and then kept.
' Connection-info and dump calls go to static services and do not touch the context.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.MultiUser
Imports Renlarex.MultiUser
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Data.Configuration
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.Settings.OfficeLine
Imports Renlarex.MultiUser.OfficeLine

Namespace Interop80

    <ProgId("OLSysIInterop80.ServerMandant"), Guid("b2c7a8c7-aa28-45d8-bdff-a0e1e660b7ea"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(OLSysIInterop80._ServerMandant))> _
    Partial Public Class ServerMandant

        Implements OLSysIInterop80.ServerMandant

        ''' <summary>
        ''' Friend, so only code in this assembly creates it. The RemoteRegistry is built through
        ''' its parameterless constructor, which takes its registry access from
        ''' ConfigurationService. The server name is copied once, so sName returns this value rather
        ''' than a fresh read of the setting.
        ''' </summary>
        Friend Sub New(ByVal userContext As MultiUserContext)
            MyBase.New()
            _multiUserContext = userContext
            _remoteRegistry = New RemoteRegistry
            _serverName = ConfigurationService.CommonSettings.ServerName
        End Sub


        Private _remoteRegistry As RemoteRegistry
        Private _serverName As String
        Private _multiUserContext As Renlarex.MultiUser.OfficeLine.MultiUserContext


        ''' <summary>
        ''' As in every string-taking method here, each argument passes through
        ''' COMInteropHelper.HandleString before the static
        ''' MultiUserServiceConnection.DumpConnectionInfo does the work, and its Boolean is returned
        ''' unchanged.
        ''' </summary>
        Public Function bDump(ByVal sServer As String, ByVal sGuid As String, ByVal sFile As String) As Boolean Implements OLSysIInterop80.ServerMandant.bDump
            COMInteropHelper.HandleString(sServer)
            COMInteropHelper.HandleString(sGuid)
            COMInteropHelper.HandleString(sFile)
            Return MultiUserServiceConnection.DumpConnectionInfo(sServer, sGuid, sFile)
        End Function

        ''' <summary> Stellt fest ob es sich um ein Terminalserverclient handelt. </summary>
        Public ReadOnly Property bTerminalServerClient() As Boolean Implements OLSysIInterop80.ServerMandant.bTerminalServerClient
            Get
                ' A static check that does not use the multi-user context, so any instance gives
                ' the same answer.
                Return WtsSupport.IsTerminalServerClient
            End Get
        End Property

        ''' <summary> Einzigartige Verbindungsnummer eines Benutzers. </summary>
        Public ReadOnly Property lConnectionID() As Integer Implements OLSysIInterop80.ServerMandant.lConnectionID
            Get
                ' Read from the context on each access; the value is not cached here.
                Return _multiUserContext.ConnectionId
            End Get
        End Property

        ''' <summary> Datenänderung mitteilen. </summary>
        ''' <param name="sSemaphore">Name des Semaphoren.</param>
        Public Sub Notify(ByVal sSemaphore As String) Implements OLSysIInterop80.ServerMandant.Notify
            COMInteropHelper.HandleString(sSemaphore)
            ' The context raises the notification for the named semaphore; no local state changes.
            _multiUserContext.TriggerNotification(sSemaphore)
        End Sub

        ''' <summary> Erzeugt eine Notifizierung zur Überwachung des Semaphors und seiner Änderungen. </summary>
        ''' <param name="sSemaphore">Name des Semaphoren.</param>
        ''' <param name="hWnd">Fensterhandle.</param>
        Public Function oCreateNotification(ByVal sSemaphore As String, Optional ByVal hWnd As Integer = 0) As OLSysIInterop80.Notification Implements OLSysIInterop80.ServerMandant.oCreateNotification
            COMInteropHelper.HandleString(sSemaphore)
            ' Each call wraps the context's subscription in a new Notification, so two calls with
            ' the same name yield two distinct wrapper objects.
            Return New Notification(_multiUserContext.SubscribeNotification(sSemaphore))
        End Function

        ''' <summary> Erzeugt einen Semaphor. </summary>
        ''' <param name="sName">Name des Semaphor.</param>
        ''' <param name="sAtom">Atomname des Semaphor.</param>
        ''' <param name="nMode">Semaphor-Modus.</param>
        ''' <param name="bWaitOnLock">Ob solange gewartet werden soll, bis alle Locks entfernt wurden.</param>
        Public Function oCreateSemaphore(ByVal sName As String, ByVal sAtom As String, ByVal nMode As OLSysIInterop80.SemaphoreEnum, Optional ByVal bWaitOnLock As Boolean = True) As OLSysIInterop80.Semaphore Implements OLSysIInterop80.ServerMandant.oCreateSemaphore
            COMInteropHelper.HandleString(sName)
            COMInteropHelper.HandleString(sAtom)
            ' The semaphore is acquired from the context during this call and only then wrapped.
            ' nMode is handed on as the interop enum without conversion.
            Return New Semaphore(_multiUserContext.AquireSemaphore(sName, sAtom, nMode))
        End Function

        ''' <summary> Erzeugt einen Semaphor-Container. </summary>
        Public Function oCreateSemaphoreCollection() As OLSysIInterop80.SemaphoreCollection Implements OLSysIInterop80.ServerMandant.oCreateSemaphoreCollection
            ' Each call asks the context for a new semaphore context and wraps it; nothing is
            ' cached, so repeated calls give separate collection wrappers.
            Return New SemaphoreCollection(_multiUserContext.CreateSemaphoreContext)
        End Function

        ''' <summary> Aktuell konfigurierte Datenquellen. </summary>
        Public ReadOnly Property oPublicDataSources() As OLSysIInterop80.PublicDataSources Implements OLSysIInterop80.ServerMandant.oPublicDataSources
            Get
                ' Lazy creation: the object is built on the first read and then reused, so later
                ' reads skip construction and the refresh.
                If _publicDataSources Is Nothing Then
                    _publicDataSources = New PublicDataSources(New PublicDataSourcesSettingsManager())
                    ' Refreshes once with an empty string right after construction, so the
                    ' instance is loaded before it is first handed out.
                    _publicDataSources.bRefresh("")
                End If
                Return _publicDataSources
            End Get
        End Property

        ''' <summary> Zugriff auf die Remote-Registrierung. </summary>
        Public ReadOnly Property oRegistry() As OLSysIInterop80.RemoteRegistry Implements OLSysIInterop80.ServerMandant.oRegistry
            Get
                ' Returns the same RemoteRegistry instance, created in the constructor, on every
                ' read.
                Return _remoteRegistry
            End Get
        End Property

        Public ReadOnly Property sAppName() As String Implements OLSysIInterop80.ServerMandant.sAppName
            Get
                ' Taken from the context's parameters on each read, so it follows
                ' RealApplicationName there.
                Return _multiUserContext.Parameters.RealApplicationName
            End Get
        End Property

        ''' <summary> Liest die Anmeldeinformation eines Benutzers. </summary>
        ''' <param name="sApp">Name der Anwendung.</param>
        ''' <param name="sUser">Benutzername.</param>
        Public Function sGetConnectionInfo(ByVal sApp As String, ByVal sUser As String) As String Implements OLSysIInterop80.ServerMandant.sGetConnectionInfo
            COMInteropHelper.HandleString(sApp)
            COMInteropHelper.HandleString(sUser)
            ' Served by the static CurrentConnectionInfo, independent of this instance's context.
            Return CurrentConnectionInfo.GetConnectionInfo(sApp, sUser)
        End Function

        ''' <summary> Resetten der Logininformation. </summary>
        ''' <param name="sApp">Name der Anwendung.</param>
        Public Function bResetConnectionInfo(ByVal sApp As String) As Boolean Implements OLSysIInterop80.ServerMandant.bResetConnectionInfo
            COMInteropHelper.HandleString(sApp)
            ' Like the getter and setter, this goes to the static CurrentConnectionInfo for the
            ' given application name.
            Return CurrentConnectionInfo.ResetConnectionInfo(sApp)
        End Function


        ''' <summary> Setzt die Anmeldeinformation des Benutzers. </summary>
        ''' <param name="sApp">Name der Anwendung.</param>
        ''' <param name="sUser">Benutzername.</param>
        ''' <param name="sDatabase">Name der Datenbank.</param>
        ''' <param name="sPWD">Passwort.</param>
        Public Function bSetConnectionInfo(ByVal sApp As String, ByVal sUser As String, ByVal sDatabase As String, ByVal sPWD As String) As Boolean Implements OLSysIInterop80.ServerMandant.bSetConnectionInfo
            COMInteropHelper.HandleString(sApp)
            COMInteropHelper.HandleString(sUser)
            COMInteropHelper.HandleString(sDatabase)
            COMInteropHelper.HandleString(sPWD)
            Return CurrentConnectionInfo.SetConnectionInfo(sApp, sUser, sPWD)
        End Function

        ''' <summary> Universal Method. </summary>
        ''' <param name="lFunction">Nummer.</param>
        ''' <param name="vntParams">Parameter.</param>
        Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop80.ServerMandant.vntUniversal80
            Select Case lFunction
                Case Else
                    ' Only Case Else exists, so every function number raises error 5 naming the
                    ' number; Err.Raise throws, so the Return is never reached.
                    Err.Raise(5, "OLSysIInterop80.ServerMandant(vntUniversal)",
                              "Nicht unterstützte Funktion " & lFunction.ToString & "!")
            End Select
            'return dummy
            Return Nothing
        End Function

        Public ReadOnly Property sName() As String Implements OLSysIInterop80.ServerMandant.sName
            Get
                ' Returns the name copied from CommonSettings in the constructor.
                Return _serverName
            End Get
        End Property

    End Class

End Namespace
