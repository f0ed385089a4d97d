Imports System.ServiceProcess
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Channels.Tcp
Imports RemotingLibrary
Imports System.Configuration
Imports System.IO
Imports System.Timers
Imports System.Threading
Imports System.Reflection
Imports NLog

''' <summary>
''' Resolved once per class and shared by every instance; each entry written through it goes to
''' whichever target LogHelper has set at that moment, so per-file logs depend on the
''' ChangeXMLLogTarget calls below.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Public Class PriveTor
    Inherits ServiceBase

    Private Shared _logger As Logger = LogManager.GetCurrentClassLogger()

    ' NEU 20230804: Varaiblen für den SpareMode, die wir für unser indirektes Invoke von Code benötigen
    Private ReadOnly _mainThread As Thread = Thread.CurrentThread
    ''' <summary>
    ''' Captured while the constructor runs, so it holds the creating thread's context (from Main),
    ''' not the context of the service-control or timer threads that later call into this object.
    ''' </summary>
    Private ReadOnly _currentContext As SynchronizationContext = SynchronizationContext.Current
    ' ReSharper disable once FieldCanBeMadeReadOnly.Local
    Private ReadOnly _invokeLocker As New Object()

    ''' <summary>
    ''' Read once from the executing assembly; ServiceVersion and ServiceTitle both derive from this
    ''' name.
    ''' </summary>
    Private _thisAssembly As AssemblyName = Assembly.GetExecutingAssembly().GetName()

    ''' <summary>
    ''' Kept so that ExitServer can unregister the same channel instance that InitRemotingServer
    ''' registered.
    ''' </summary>
    Private _tcpServerChannel As TcpServerChannel
    ''' <summary>
    ''' URI under which the remoting type is published, taken from the "Service" setting.
    ''' </summary>
    Private _service As String
    Private _port As Integer

    Private _ApplicationHelper As RemotingLibrary.sageOLApplicationHandler
    Private _ressourcelistHandler As RemotingLibrary.SageOLRessourceListHandler
    Private _SammelmappenHandler As RemotingLibrary.sageOLSammelmappenHandler
    Private _loginHandler As RemotingLibrary.sageOLLoginHandler
    ''' <summary>
    ''' Input folder and file mask for the XML watcher; ProcessFile also builds its Processed and
    ''' ProcessedWithError subfolders under this path.
    ''' </summary>
    Private _XMLFileSystemWatcherPath As String
    Private _XMLFileSystemWatcherFilter As String

    ''' <summary>
    ''' Folder watched for collective-folder files; unlike the XML folder it is watched with the
    ''' mask "*.*", so every file counts.
    ''' </summary>
    Private _ArchivFileSystemWatcherPath As String

    ''' <summary>
    ''' The SQL settings are read by GetConfig and only passed on to the resource list handler in
    ''' InitSageConnection, so GetConfig must run first.
    ''' </summary>
    Private _SQLServerName As String
    Private _SQLDatabase As String
    Private _SQLLoginName As String
    Private _SQLPassword As String
    Private _SQLLogTableName As String
    Private _sageOLRessFieldCadMarker As String

    ReadOnly Property ServiceVersion As String
        Get
            Return _thisAssembly.Version.ToString()
        End Get
    End Property

    ReadOnly Property ServiceTitle As String
        Get
            Return _thisAssembly.Name
        End Get
    End Property

#Region "** Constructor Section **"
    ''' <summary>
    ''' Stores its argument and does nothing else: no InitializeComponent, no ServiceName, no
    ''' AssemblyResolve hook. Main uses the parameterless constructor instead.
    ''' </summary>
    Public Sub New(p1 As Object)
        _p1 = p1
    End Sub

#End Region

#Region "** OnStart Stop and Init Section **"

    ''' <summary>
    ''' Registers the AssemblyResolve handler before OnStart first touches RemotingLibrary types, so
    ''' assemblies the runtime cannot find in the probing path can still be loaded from the install
    ''' folder that OnAssemblyResolve searches.
    ''' </summary>
    Sub New()
        MyBase.New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' NEU 20230802: Zur Ermittlung der jeweils aktuellsten auto- updateten Version (entsprechende *.dll Nr.)
        AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf OnAssemblyResolve

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    End Sub

    ''' <summary>
    ''' Initialization order matters: GetConfig fills the fields that the remoting channel, the
    ''' handlers and the watchers read; the handlers must exist before the watchers or the timer can
    ''' trigger a folder run.
    ''' </summary>
    Protected Overrides Sub OnStart(ByVal args() As String)
        ' Add code here to start your service. Your service will start receiving commands in the Start method.
        ' The same requirement of responding promptly applies; consider spawning a thread in this method to do the initialization.

        _logger.Log(LogLevel.Trace, "Start")

        ' Blocks OnStart for 12 seconds before any initialization, so nothing is configured or
        ' watched during that time.
        Thread.Sleep(12000)
        Dim Result As Boolean
        Try

            ' Created first because InitSageConnection pulls the login, resource list and
            ' collective-folder handlers from this object.
            _ApplicationHelper = New RemotingLibrary.sageOLApplicationHandler
            Result = GetConfig()
            If Not Result Then
                Throw New Exception("Fehler in GetConfig")
            End If
            ' InitRemotingServer returns the default False when registration throws, which lands
            ' here and aborts the start.
            Result = InitRemotingServer()
            If Not Result Then
                Throw New Exception("Fehler in InitRemotingServer")
            End If
            Result = InitSageConnection()
            If Not Result Then
                Throw New Exception("Fehler in InitSageConnection")
            End If
            Result = InitFileSystemWatcher()
            If Not Result Then
                Throw New Exception("Fehler in InitFileSystemWatcher")
            End If

            ' A 60-second poll runs both folder scans even when no watcher event arrives, so files
            ' that were missed or left locked are picked up later.
            _timer = New Timers.Timer(60000)
            AddHandler _timer.Elapsed, AddressOf TimerHandler
            _timer.Enabled = True
            _timer.Start()

        Catch ex As Exception
            _logger.Log(LogLevel.Error, ex.ToString())
            ' Only this one HResult ends the process outright; any other failure is rethrown, so
            ' the start fails and the service does not run.
            If ex.HResult = &H800403F7 Then 'Passwort abgelaufen: die Datenbank lehnt die Anmeldung ab (GenericDeviceConnectException 1015)
                KillService()
            Else
                Throw ex
            End If
        Finally

        End Try

        _logger.Log(LogLevel.Trace, "Ende")
    End Sub

    ''' <summary>
    ''' Kill ends the process immediately; OnStop and the Finally blocks of the caller do not run.
    ''' </summary>
    Private Shared Sub KillService()
        ' Es haben sich ein Passwort geändert, was zu einem Anmeldefehler in Sage führt. -> Kill dadurch wird die Codeanpassung angestoßen.
        System.Diagnostics.Process.GetCurrentProcess().Kill()
    End Sub

    Protected Overrides Sub OnStop()
        ' Add code here to perform any tear-down necessary to stop your service.
        ExitServer()
    End Sub

    ''' <summary>
    ''' Never returns False: a missing key makes Settings(...) return Nothing, and .Value then
    ''' throws. The exception is logged and rethrown. "Port" is converted to Integer implicitly, so
    ''' a non-numeric value also throws.
    ''' </summary>
    Public Function GetConfig() As Boolean
        Try

            ' Opens the config file that belongs to this assembly's location rather than relying
            ' on the process default, so the service reads its own .config next to the DLL or EXE.
            Dim cfg As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(System.Reflection.Assembly.GetExecutingAssembly().Location)
            _service = cfg.AppSettings.Settings("Service").Value
            _port = cfg.AppSettings.Settings("Port").Value
            _XMLFileSystemWatcherPath = cfg.AppSettings.Settings("XMLFileSystemWatcherPath").Value
            _XMLFileSystemWatcherFilter = cfg.AppSettings.Settings("XMLFileSystemWatcherFilter").Value


            _SQLServerName = cfg.AppSettings.Settings("SQLServerName").Value
            _SQLDatabase = cfg.AppSettings.Settings("SQLDatabase").Value
            _SQLLoginName = cfg.AppSettings.Settings("SQLLoginName").Value
            _SQLPassword = cfg.AppSettings.Settings("SQLPassword").Value
            _SQLLogTableName = cfg.AppSettings.Settings("SQLLogTableName").Value
            _sageOLRessFieldCadMarker = cfg.AppSettings.Settings("sageOLRessFieldCadMarker").Value

            _ArchivFileSystemWatcherPath = cfg.AppSettings.Settings("sageOLSammelmappenArchivFileSystemWatcherPath").Value

            Return True
        Catch ex As Exception
            _logger.Log(LogLevel.Error, ex.ToString())
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Takes the mandator credentials from a LibraryExposed instance and the SQL settings from
    ''' config, then hands both to the matching handlers. It always returns True; exceptions
    ''' propagate to OnStart's catch.
    ''' </summary>
    Public Function InitSageConnection() As Boolean

        ' Sageverbindung herstellen
        Dim LibraryExposed As RemotingLibrary.LibraryExposed = New LibraryExposed(_ApplicationHelper)

        ' Datenbankverbundung mit hinterlegten Mandanten
        _loginHandler = _ApplicationHelper.LoginHandler
        With _loginHandler
            .database = LibraryExposed.OLDatabase
            .Username = LibraryExposed.OLUsername
            .Password = LibraryExposed.OLPassword
            .MandantID = LibraryExposed.OLMandator
        End With

        _ressourcelistHandler = _ApplicationHelper.RessourceListHandler
        _SammelmappenHandler = _ApplicationHelper.SammelmappenHandler

        With _ressourcelistHandler
            .SQLServerName = _SQLServerName
            .SQLDatabase = _SQLDatabase
            .SQLUserName = _SQLLoginName
            .SQLPassword = _SQLPassword
            .SQLLogTableName = _SQLLogTableName
        End With
        Return True

    End Function

    ''' <summary>
    ''' WithEvents with Handles clauses attaches the handlers automatically whenever a new instance
    ''' is assigned, so InitFileSystemWatcher needs no AddHandler calls for the watchers.
    ''' </summary>
    Dim WithEvents _fileSystemWatcher As FileSystemWatcher
    Dim WithEvents _fileSystemWatcherForSammelMappe As FileSystemWatcher
    Dim WithEvents _timer As Timers.Timer

    ''' <summary>
    ''' Safe to call repeatedly for the XML watcher: the old instance is disposed first. On the
    ''' first call the field is Nothing, and the resulting exception is swallowed on purpose. A bad
    ''' path or filter throws ArgumentException, which is logged and returned as False.
    ''' </summary>
    Public Function InitFileSystemWatcher() As Boolean
        Try

            Try
                _fileSystemWatcher.Dispose()
            Catch ex As Exception

            End Try
            _fileSystemWatcher = Nothing
            _fileSystemWatcher = New FileSystemWatcher
            With _fileSystemWatcher
                .Filter = _XMLFileSystemWatcherFilter
                .Path = _XMLFileSystemWatcherPath
                ' Clearing the flags first and then setting only FileName means events fire only
                ' for name changes (create, delete, rename), not for writes to content or
                ' attributes.
                .NotifyFilter = 0
                .NotifyFilter = NotifyFilters.FileName
                .EnableRaisingEvents = True
            End With

            _fileSystemWatcherForSammelMappe = New FileSystemWatcher
            With _fileSystemWatcherForSammelMappe
                .Filter = "*.*"
                .Path = _ArchivFileSystemWatcherPath
                .NotifyFilter = 0
                .NotifyFilter = NotifyFilters.FileName
                .EnableRaisingEvents = True
            End With
        Catch ex As Exception
            _logger.Log(LogLevel.Error, ex.ToString())
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' SingleCall mode creates a fresh LibraryExposed object for every remote call, so no state
    ''' survives between calls on the server side. On an exception the function ends without Return
    ''' and yields False.
    ''' </summary>
    Public Function InitRemotingServer() As Boolean
        Try
            _tcpServerChannel = New TcpServerChannel(_port)
            ChannelServices.RegisterChannel(_tcpServerChannel, False)
            RemotingConfiguration.RegisterWellKnownServiceType(GetType(LibraryExposed), _service, WellKnownObjectMode.SingleCall)
            Return True
        Catch ex As Exception
            _logger.Log(LogLevel.Error, ex.ToString())
        End Try
    End Function

    ''' <summary>
    ''' The event arguments are ignored; any matching file appearing triggers a scan of the whole
    ''' folder, so one event can process many files.
    ''' </summary>
    Public Sub _fileSystemWatcher_Created(sender As Object, e As FileSystemEventArgs) Handles _fileSystemWatcher.Created
        Try

            Me.ProcessFolder(_XMLFileSystemWatcherPath)
        Catch ex As Exception
            _logger.Log(LogLevel.Error, ex.ToString())
        End Try

    End Sub
    Private Sub _fileSystemWatcher_Error(sender As Object, e As ErrorEventArgs) Handles _fileSystemWatcher.Error
        _logger.Log(LogLevel.Error, e.GetException.Message)
    End Sub


    ''' <summary>
    ''' Logs out after a failed folder run and releases the lock the run took, even when the
    ''' logout throws.
    ''' </summary>
    Private Sub LogoutAndReleaseLock()
        Try
            _loginHandler.Logout()
        Finally
            Try
                Monitor.Exit(Me)
            Catch exMonitor As Exception

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Serializes runs from watcher and timer threads with Monitor on Me. It loops until the folder
    ''' holds no matching file, logging in once per pass. It returns True only if every file in
    ''' every pass went through ProcessFile without a reported failure and nothing threw.
    ''' </summary>
    Friend Function ProcessFolder(xmlFileSystemWatcherPath As String) As Boolean
        _logger.Log(LogLevel.Trace, "Start ProcessFolder")
        Dim hasError As Boolean = False
        Dim FileList() As String
        Dim ActualFileIndex As Integer
        Try
            ' Events and the timer are paused for the whole run so that new files do not start a
            ' second, overlapping run; the Finally block restores both.
            _fileSystemWatcher.EnableRaisingEvents = False
            _timer.Stop()
            ' GetFiles searches only the top folder, so files already moved into the Processed or
            ' ProcessedWithError subfolders are not counted, and the loop ends once every input
            ' file has been moved out.
            Do While Directory.GetFiles(xmlFileSystemWatcherPath, _XMLFileSystemWatcherFilter).Length > 0

                Monitor.Enter(Me)

                _loginHandler.Login()
                FileList = Directory.GetFiles(xmlFileSystemWatcherPath, _XMLFileSystemWatcherFilter)

                ' Sorting gives a deterministic order by full path; for example, in_001.xml is
                ' handled before in_002.xml.
                Array.Sort(FileList)

                For ActualFileIndex = 0 To FileList.Length - 1

                    ' Each file gets its own log file, Log\<name without extension>.txt under the
                    ' assembly folder. The target is reset after the file so that later entries go
                    ' back to the default log.
                    LogHelper.ChangeXMLLogTarget(Path.Combine(sageOLApplicationHandler.GetAssemblyFolder, "Log\" & System.IO.Path.GetFileNameWithoutExtension(FileList(ActualFileIndex)) & ".txt"))
                    _logger.Log(LogLevel.Debug, "XML: " & FileList(ActualFileIndex))
                    If ProcessFile(FileList(ActualFileIndex)) = False Then
                        _logger.Log(LogLevel.Error, "Fehler beim Bearbeiten von " & FileList(ActualFileIndex))
                        hasError = True
                    End If
                    LogHelper.ChangeXMLLogTargetToDefault()
                Next

                '20220723 01: Neue Version des Folders einlesen -> kann sich ändern.
                _loginHandler.Logout()
                Monitor.Exit(Me)

            Loop

            ' Re-enabled here as well as in Finally, so the watcher is live again as soon as the
            ' loop drains the folder.
            _fileSystemWatcher.EnableRaisingEvents = True
        Catch ex As Exception

            If ex.HResult = &H800403F7 Then 'Passwort abgelaufen: die Datenbank lehnt die Anmeldung ab (GenericDeviceConnectException 1015)
                KillService()
            End If

            _logger.Log(LogLevel.Error, ex.ToString())
            hasError = True

            ' Logs out and releases the Monitor even if Logout throws; any exception from Exit is
            ' swallowed.
            LogoutAndReleaseLock()

        Finally
            Try
                Try
                    _fileSystemWatcher.EnableRaisingEvents = True
                Catch ex As Exception

                End Try
            Finally
                ' Runs after the inner Try, so the timer restarts and the log target resets even
                ' if re-enabling the watcher throws.
                _timer.Start()
                LogHelper.ChangeXMLLogTargetToDefault()
            End Try
        End Try


        _logger.Log(LogLevel.Trace, "Ende ProcessFolder")

        Return Not hasError
    End Function
    ''' <summary>
    ''' Moves the file to Processed when parseXML returns True and to ProcessedWithError when it
    ''' returns False. In both cases it returns True; only an exception returns False. A file that
    ''' has already disappeared also counts as success. Example: C:\in\a.xml that fails to parse
    ''' ends as C:\in\ProcessedWithError\a.xml.
    ''' </summary>
    Friend Function ProcessFile(FilePath As String) As Boolean
        Dim ProcessedDirectoryName As String = "Processed"
        Dim ProcessedWithErrorDirectoryName As String = "ProcessedWithError"
        Dim ProcessedDirectoryPath As String = Path.Combine(_XMLFileSystemWatcherPath, ProcessedDirectoryName)
        Dim ProcessedWithErrorDirectoryPath As String = Path.Combine(_XMLFileSystemWatcherPath, ProcessedWithErrorDirectoryName)
        Dim sTargetFile As String

        Try

            If Not Directory.Exists(ProcessedDirectoryPath) Then
                Directory.CreateDirectory(ProcessedDirectoryPath)
            End If
            If Not Directory.Exists(ProcessedWithErrorDirectoryPath) Then
                Directory.CreateDirectory(ProcessedWithErrorDirectoryPath)
            End If

            Do While True
                If File.Exists(FilePath) Then
                    ' Polls every 500 ms until no other process holds the file open, so a file
                    ' still being written is not parsed half-finished. The loop has no time limit.
                    If FileAccessable(FilePath) Then
                        'Parse Datei
                        ' Hier wird nur die Datei vebracuht in der Sammelmappen bereits abgelegt werden kann.

                        With _ressourcelistHandler
                            If .parseXML(FilePath) Then
                                sTargetFile = Path.Combine(ProcessedDirectoryPath, Path.GetFileName(FilePath))
                            Else
                                sTargetFile = Path.Combine(ProcessedWithErrorDirectoryPath, Path.GetFileName(FilePath))
                            End If

                            ' File.Move throws if the target exists, so an older copy with the
                            ' same name is deleted first and the newest file wins.
                            If File.Exists(sTargetFile) Then
                                File.Delete(sTargetFile)
                            End If

                            File.Move(FilePath, sTargetFile)

                        End With

                        Exit Do
                    Else

                        Thread.Sleep(500)

                    End If
                Else
                    Exit Do
                End If
            Loop
        Catch ex As Exception
            _logger.Log(LogLevel.Error, ex.ToString())

            ' On an exception the file, if it still exists, is moved to the error folder so that
            ' the next pass of ProcessFolder does not find it again.
            sTargetFile = Path.Combine(ProcessedWithErrorDirectoryPath, Path.GetFileName(FilePath))

            If File.Exists(sTargetFile) Then
                File.Delete(sTargetFile)
            End If

            If File.Exists(FilePath) Then
                File.Move(FilePath, sTargetFile)
            End If

            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Returns True on success; on failure it logs and rethrows, so it never returns False.
    ''' </summary>
    Public Function FileDelete(ByVal parStrFilename As String) As Boolean
        Try
            File.Delete(parStrFilename)
            Return True
        Catch ex As Exception
            _logger.Log(LogLevel.Error, ex.ToString())
            Throw ex

        End Try
    End Function

    ''' <summary>
    ''' Opens the file with exclusive read and write; this succeeds only if no other handle is open.
    ''' The stream is closed in Finally, so the check itself does not keep the file locked.
    ''' </summary>
    Public Function FileAccessable(ByVal parStrFilename As String) As Boolean
        Dim objFileStream As Stream = Nothing
#Disable Warning BC42105 ' Funktion berechnet nicht für alle Codepfade einen Wert
        Try
            objFileStream = File.Open(parStrFilename, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            Return True
        Catch ex As System.FieldAccessException
            _logger.Log(LogLevel.Info, ex.Message)
            Return False
        Catch ex As System.IO.FileLoadException
            _logger.Log(LogLevel.Info, ex.Message)
            Return False
        Catch ex As System.IO.FileNotFoundException
            _logger.Log(LogLevel.Info, ex.ToString)
            Return False
        Catch ex As IOException
            _logger.Log(LogLevel.Info, ex.Message)
            Return False
        Catch ex As Exception
            _logger.Log(LogLevel.Error, ex.ToString())
        Finally
            If objFileStream IsNot Nothing Then
                objFileStream.Close()
            End If
        End Try
#Enable Warning BC42105 ' Funktion berechnet nicht für alle Codepfade einen Wert
    End Function

    ''' <summary>
    ''' Unregistering the channel stops the server from listening on the configured port. Failures,
    ''' such as a channel that was never registered, are ignored, and the function returns the
    ''' default False.
    ''' </summary>
    Public Function ExitServer() As Boolean
#Disable Warning BC42105 ' Funktion berechnet nicht für alle Codepfade einen Wert
        Try

            ChannelServices.UnregisterChannel(_tcpServerChannel)
            _logger.Log(LogLevel.Info, "Dienst wird beendet.")
        Catch ex As Exception

        End Try
#Enable Warning BC42105 ' Funktion berechnet nicht für alle Codepfade einen Wert
    End Function
    ''' <summary>
    ''' As with the XML watcher, the event is only a trigger; the whole archive folder is rescanned.
    ''' </summary>
    Private Sub _fileSystemWatcherForSammelMappe_Created(sender As Object, e As FileSystemEventArgs) Handles _fileSystemWatcherForSammelMappe.Created
        Try

            Me.ProcessSammelmappenFolder()
        Catch ex As Exception
            _logger.Log(LogLevel.Error, ex.ToString())
        End Try
    End Sub

    Private Sub _fileSystemWatcherForSammelMappe_Error(sender As Object, e As ErrorEventArgs) Handles _fileSystemWatcherForSammelMappe.Error
        _logger.Log(LogLevel.Error, e.GetException.Message)
    End Sub

    ''' <summary>
    ''' Unlike ProcessFolder, it makes a single pass over a snapshot of the folder. Files that are
    ''' locked at the time of the check are skipped and handled on a later event or timer tick. It
    ''' returns False if the handler reported a failure or an exception was caught.
    ''' </summary>
    Friend Function ProcessSammelmappenFolder() As Boolean

        Dim hasError As Boolean = False
        Dim ActualFileIndex As Integer
        Try
            _fileSystemWatcherForSammelMappe.EnableRaisingEvents = False
            _timer.Stop()

            ' Shares the same Monitor as ProcessFolder, so the XML and collective-folder runs
            ' never use the login handler at the same time.
            Monitor.Enter(Me)

            _loginHandler.Login()

            Dim fileList As String()
            fileList = Directory.GetFiles(_ArchivFileSystemWatcherPath)

            Dim fileListLength As Integer
            fileListLength = fileList.Length

            ' Waits 10 seconds after listing while holding the lock and the login; files created
            ' during this wait are not in the snapshot and must wait for a later trigger.
            Thread.Sleep(10000)

            For ActualFileIndex = 0 To fileListLength - 1

                ' A file that is still locked is skipped, not waited for, so one busy file does
                ' not block the others.
                If FileAccessable(fileList(ActualFileIndex)) Then
                    LogHelper.ChangeXMLLogTarget(Path.Combine(sageOLApplicationHandler.GetAssemblyFolder, "Log\" & System.IO.Path.GetFileNameWithoutExtension(fileList(ActualFileIndex)) & ".txt"))

                    If _SammelmappenHandler.ProcessFile(fileList(ActualFileIndex)) = False Then
                        _logger.Log(LogLevel.Error, "Fehler beim Bearbeiten von " & fileList(ActualFileIndex))
                        hasError = True
                    End If

                    LogHelper.ChangeXMLLogTargetToDefault()

                End If
            Next
            _loginHandler.Logout()

            Monitor.Exit(Me)

        Catch ex As Exception

            ' The log target is reset before Kill because Kill skips the Finally block, which
            ' would otherwise do it.
            If ex.HResult = &H800403F7 Then 'Passwort abgelaufen: die Datenbank lehnt die Anmeldung ab (GenericDeviceConnectException 1015)
                Try
                    LogHelper.ChangeXMLLogTargetToDefault()
                Catch exCGG As Exception

                End Try

                ' Es haben sich ein Passwort geändert, was zu einem Anmeldefehler in Sage führt. -> Kill dadurch wird die Codeanpassung angestoßen.
                System.Diagnostics.Process.GetCurrentProcess().Kill()
                Throw ex
            End If

            _logger.Log(LogLevel.Error, ex.ToString())
            hasError = True

            LogoutAndReleaseLock()
        Finally
            Try
                Try
                    _fileSystemWatcherForSammelMappe.EnableRaisingEvents = True
                Catch ex As Exception

                End Try
            Finally
                LogHelper.ChangeXMLLogTargetToDefault()

                _timer.Start()
            End Try

        End Try

        Return Not hasError

    End Function

    ''' <summary>
    ''' Runs the XML folder and then the archive folder one after the other; each run stops the
    ''' timer while it works and restarts it at the end.
    ''' </summary>
    Public Sub TimerHandler(ByVal sender As Object, ByVal e As ElapsedEventArgs) Handles _timer.Elapsed
        _logger.Log(NLog.LogLevel.Trace, "Start der Überprüfung der Inputverzeichnisse")
        ProcessFolder(_XMLFileSystemWatcherPath)
        ProcessSammelmappenFolder()
    End Sub

    ''' <summary>
    ''' Called only when normal probing fails. It looks for &lt;name&gt;.dll in the Shared subfolder
    ''' of the highest-numbered version directory under the product folder in ProgramFiles(x86).
    ''' Returning Nothing lets the runtime report the original load failure; any exception, such as
    ''' a missing folder or a non-numeric directory name, is logged and also returns Nothing.
    ''' </summary>
    Private Function OnAssemblyResolve(sender As [Object], args As ResolveEventArgs) As Assembly
        Try
            Dim loadedAssembly As Assembly = Nothing
            Dim AssemblyName As New AssemblyName(args.Name)
            _logger.Log(NLog.LogLevel.Debug, "Gesuchte Assembly: " & AssemblyName.Name)

            Dim folders As New List(Of String)
            ' Hier gehen wir aufgrund der Ordnerstruktur davon aus, dass der KErl legal ist :)
            Dim ProgramFiles86 = Environment.GetEnvironmentVariable("ProgramFiles(x86)")
            ' Only the immediate subfolders are listed; for example, 8.0, 9.0 and 10.1 become
            ' candidates, and 10.1 is chosen after sorting.
            Dim listSageDirectoryPaths = Directory.GetDirectories(Path.Combine(ProgramFiles86, "Sage\Sage 100\"), "*.*", SearchOption.TopDirectoryOnly).ToList()
            Dim SortedList = SortListByDecimalDirectoryName(listSageDirectoryPaths)
            folders.Add(Path.Combine(SortedList.Last(), "Shared"))
            Dim libPath As String
            For Each folder As String In folders
                libPath = Path.Combine(folder, AssemblyName.Name + ".dll")
                If File.Exists(libPath) Then
                    Try
                        ' The identity is read from the file itself and used to load it, so the
                        ' installed version is loaded whatever version the caller requested.
                        AssemblyName = AssemblyName.GetAssemblyName(libPath)
                        loadedAssembly = [Assembly].Load(AssemblyName)
                        _logger.Log(NLog.LogLevel.Debug, "Gefundene Assembly: " & libPath)
                        Return loadedAssembly
                    Catch
                    End Try
                End If
            Next

            Dim ASN = loadedAssembly.FullName
            Dim loc = loadedAssembly.Location

            Return Nothing

        Catch ex As Exception
            _logger.Log(NLog.LogLevel.Debug, ex.ToString())
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Sorts by the folder name parsed as a decimal, not as text. As strings, "10.1" would sort
    ''' before "9.0"; as numbers it sorts after it, so Last() gives the newest version. A name that
    ''' is not a number makes Decimal.Parse throw.
    ''' </summary>
    Function SortListByDecimalDirectoryName(sageDirectoryPaths As List(Of String)) As List(Of String)
        Dim SortedList As New List(Of String)(sageDirectoryPaths)
        SortedList.Sort(Function(x, y) Decimal.Parse(Path.GetFileName(x)).CompareTo(Decimal.Parse(Path.GetFileName(y))))
        Return SortedList
    End Function

#End Region

#Region " Component Designer generated code "

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PriveTor))
        '
        'PriveTor
        '
        Me.ServiceName = "PriveTor"

    End Sub

    'UserService overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only the designer container is disposed here; the watchers, timer and channel are
        ' separate fields outside this container.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

    ' The main entry point for the process
    <MTAThread()>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Shared Sub Main()
        ' Several services could share this process; only one is created here.
        Dim ServicesToRun() As System.ServiceProcess.ServiceBase

        ' More than one NT Service may run within the same process. To add
        ' another service to this process, change the following line to
        ' create a second service object. For example,
        '
        '   ServicesToRun = New System.ServiceProcess.ServiceBase () {New Service1, New MySecondUserService}
        '
        ServicesToRun = New System.ServiceProcess.ServiceBase() {New PriveTor()}

        ' Blocks until the service stops, handing control to the service control manager, which
        ' calls OnStart and OnStop.
        System.ServiceProcess.ServiceBase.Run(ServicesToRun)


    End Sub
    ''' <summary>
    ''' Set only by the constructor that takes one argument.
    ''' </summary>
    Private _p1 As Object

End Class
