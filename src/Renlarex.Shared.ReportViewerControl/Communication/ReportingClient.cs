/*
 * Launches an external reporting client executable (viewer or designer) and relays the callbacks
 * it sends back as .NET events. Open writes the named parameters to a binary file, protects the
 * password with DPAPI, builds a quoted command line and starts the process. A ReportEventService
 * behind a ReportEventServiceHost receives the client's callbacks, which the private Service*
 * handlers filter and re-raise. Process lifetime is tracked through the shared _processRunning
 * flag: the Exited handler clears it, and a BackgroundWorker polls it and then raises OnClose with
 * the stored exit code. Close and Dispose tear down the process, worker, service and host, and
 * GetException turns a client exit code into a localized exception.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Runtime.Remoting;
using System.Security;
using System.Security.Cryptography;
using System.Text;
using System.Xml;
using Renlarex.Core.Data;
using Renlarex.Settings.OfficeLine;
using Renlarex.Shared.RealTimeData.Common;
using static Renlarex.Shared.RealTimeData.Common.Enumerations;

namespace Renlarex.Shared.ReportViewerControl.Communication
{
    /// <summary>
    /// Derives from MarshalByRefObject so an instance can be used by reference across AppDomain or
    /// remoting boundaries. It tracks one client process in _clientProcess; a second Open either
    /// activates the running window or replaces the process.
    /// </summary>
    public class ReportingClient : MarshalByRefObject, IDisposable
    {
        #region EventHandlers

        /// <summary>
        /// Eventhandler OnActivate
        /// </summary>
        public event EventHandler<RealTimeData.Common.EventArgs<int>> OnActivate;

        /// <summary>
        /// Eventhandler OnClose
        /// </summary>
        public event EventHandler<RealTimeData.Common.EventArgs<int>> OnClose;

        /// <summary>
        /// Eventhandler OnViewerClose
        /// </summary>
        public event EventHandler<RealTimeData.Common.EventArgs<int>> OnViewerClose;

        /// <summary>
        /// Eventhandler OnViewerError
        /// </summary>
        public event EventHandler<RealTimeData.Common.EventArgs<Exception>> OnViewerError;

        /// <summary>
        /// Eventhandler OnPreviewAvailable
        /// </summary>
        public event EventHandler<RealTimeData.Common.EventArgs<NamedParameters>> OnPreviewAvailable;

        /// <summary>
        /// Eventhandler OnViewComplete
        /// </summary>
        public event EventHandler<RealTimeData.Common.EventArgs<NamedParameters>> OnViewComplete;

        /// <summary>
        /// Eventhandler OnPrinting
        /// </summary>
        public event EventHandler<RealTimeData.Common.EventArgs<NamedParameters>> OnPrinting;

        /// <summary>
        /// Eventhandler OnReadyForPrinting
        /// </summary>
        public event EventHandler<EventArgs> OnReadyForPrinting;

        /// <summary>
        /// Eventhandler OnPrintComplete
        /// </summary>
        public event EventHandler<RealTimeData.Common.EventArgs<NamedParameters>> OnPrintComplete;

        /// <summary>
        /// Eventhandler OnSendEmail
        /// </summary>
        public event EventHandler<RealTimeData.Common.EventArgs<NamedParameters>> OnSendEmail;

        /// <summary>
        /// Eventhandler OnSendDms
        /// </summary>
        public event EventHandler<RealTimeData.Common.EventArgs<bool>> OnSendDms;

        /// <summary>
        /// Eventhandler OnNamedParametersChanged
        /// </summary>
        public event EventHandler<RealTimeData.Common.EventArgs<NamedParameters>> OnNamedParametersChanged;

        /// <summary>
        /// Eventhandler OnDesignerOpen
        /// </summary>
        public event EventHandler<RealTimeData.Common.EventArgs<int>> OnDesignerOpen;

        /// <summary>
        /// Eventhandler OnDesignerClose
        /// </summary>
        public event EventHandler<RealTimeData.Common.EventArgs<ReportPart>> OnDesignerClose;

        /// <summary>
        /// Eventhandler OnDesignerError
        /// </summary>
        public event EventHandler<RealTimeData.Common.EventArgs<Exception>> OnDesignerError;

        /// <summary>
        /// Eventhandler OnDesignerSave
        /// </summary>
        public event EventHandler<RealTimeData.Common.EventArgs<ReportPart>> OnDesignerSave;

        /// <summary>
        /// Eventhandler OnDesignerDelete
        /// </summary>
        public event EventHandler<RealTimeData.Common.EventArgs<ReportPart>> OnDesignerDelete;

        /// <summary>
        /// Eventhandler OnDesignerGetReport
        /// </summary>
        public event EventHandler<RealTimeData.Common.EventArgs<ReportPart>> OnDesignerGetReport;

        /// <summary>
        /// Eventhandler OnDesignerGetOriginalReport
        /// </summary>
        public event EventHandler<RealTimeData.Common.EventArgs<ReportPart>> OnDesignerGetOriginalReport;

        /// <summary>
        /// Eventhandler OnDesignerPreview
        /// </summary>
        public event EventHandler<RealTimeData.Common.EventArgs<PreviewInfo>> OnDesignerPreview;

        /// <summary>
        /// Eventhandler OnGetReportParameters
        /// </summary>
        public event EventHandler<RealTimeData.Common.EventArgs<ReportParameters>> OnGetReportParameters;

        #endregion

        #region Constants

        /// <summary>
        /// Exit codes of the client process that GetException maps to localized details; codes
        /// without a case there, such as 105, 108 or 110, keep the general resource text.
        /// </summary>
        private const int ErrorGeneral = 100;
        private const int ErrorStartUp = 101;
        private const int ErrorEndpointMissing = 102;
        private const int ErrorKeyMissing = 103;
        private const int ErrorReportNotFound = 104;
        private const int ErrorNoDeletePermission = 106;
        private const int ErrorNoUpdatePermission = 107;
        private const int ErrorRuntime = 109;
        /// <summary>
        /// Public so callers can compare an exit code against it; GetException has no case for it,
        /// so it yields the general detail text.
        /// </summary>
        public const int ErrorHostProcessTerminated = 110;
        /// <summary>
        /// Name of the named parameter that Open fills with the current process ID before writing
        /// the parameter file.
        /// </summary>
        public const string HostProcessIdName = "HostProcessId";

        #endregion

        #region Properties

        /// <summary>
        /// Gets the action the reporting process was opened with
        /// </summary>
        public string ClientAction { get; private set; }

        /// <summary>
        /// Set by Open and, together with ClientAction, checked by CreateReportEventServiceHost; if
        /// either is null or empty, no new service or host is created.
        /// </summary>
        public string TrackingId { get; private set; }

        /// <summary>
        /// Window handle of the client as an int; 0 or less makes Activate do nothing and makes
        /// Open restart the client instead of activating it. It is filled from
        /// Process.MainWindowHandle in Open, from the service on preview and from the designer-open
        /// event, and reset to 0 when the process exits or the watcher completes.
        /// </summary>
        public int MainWindowHandle { get; private set; }

        /// <summary>
        /// Forwards to the current event service; it reads false and ignores writes while no
        /// service exists.
        /// </summary>
        public bool CanPrint
        {
            get
            {
                return _reportEventService != null && _reportEventService.CanPrintProperty;
            }
            set
            {
                if (_reportEventService != null)
                {
                    _reportEventService.CanPrintProperty = value;
                }
            }
        }

        #endregion

        /// <summary>
        /// File name without extension of the executable that Open starts from the given path.
        /// </summary>
        private const string ClientProcessName = "Renlarex.Shared.Reporting.Client";

        /// <summary>
        /// Watcher that polls _processRunning; created lazily in Open and disposed and nulled by
        /// Close.
        /// </summary>
        private BackgroundWorker _worker;

        /// <summary>
        /// Host and service are created together by CreateReportEventServiceHost and receive the
        /// client's callbacks; the service is also what CanPrint reads and what Open uses to raise
        /// a start-up error.
        /// </summary>
        private ReportEventServiceHost _reportEventServiceHost;
        private ReportEventService _reportEventService;

        /// <summary>
        /// _processRunning is shared by the Exited handler, the watcher thread,
        /// WatchProcessCompleted and the wait loop in Close; _processExitCode carries the exit code
        /// from the Exited handler to the OnClose event.
        /// </summary>
        private Process _clientProcess;
        private bool _processRunning;
        private int _processExitCode;

        /// <summary>
        /// Finalizes an instance of the <see cref="ReportingClient"/> class.
        /// </summary>
        ~ReportingClient()
        {
            // Releases the service, host, process and watcher when the object is collected.
            Dispose();
        }

        #region Public Methods

        /// <summary>
        /// Starts the client or brings an already open one to front. The action selects which
        /// service events are wired ("view" or "design"), and path is the folder containing the
        /// executable. The password is not passed in clear text; it is protected for the current
        /// Windows user with an entropy built from the nonce, endpoint, machine name and user.
        /// </summary>
        public void Open(string action, string trackingId, string path, string endpoint, string user, SecureString password, string applicationId, string language, string key, NamedParameters namedParameters, Shared.RealTimeData.Common.ReportingApplicationEnum reportingApplication, bool useGlobal)
        {
            try
            {
                // A running client whose process exposes a main window is only activated; Open
                // then returns without changing ClientAction, TrackingId or the parameters.
                if (_clientProcess != null && !_clientProcess.HasExited)
                {
                    MainWindowHandle = _clientProcess.MainWindowHandle.ToInt32();
                    if (MainWindowHandle > 0)
                    {
                        // Application already up an running bring to front and exit
                        Activate();
                        return;
                    }

                    // The running client without a window and its watcher are released first.
                    Close();
                }

                // set actionname
                ClientAction = action;
                TrackingId = trackingId;

                // Called after ClientAction and TrackingId are set because it checks both; it
                // first disposes the previous host and service.
                CreateReportEventServiceHost();

                if (string.IsNullOrEmpty(language))
                {
                    language = "de"; // default language
                }

                if (namedParameters == null)
                {
                    namedParameters = new NamedParameters();
                }

                // add opening process ID
                var processIdParam = namedParameters.TryGetItem(HostProcessIdName);
                // Reuses an existing parameter of that name so the collection never holds it
                // twice; its value is overwritten below.
                if (processIdParam == null)
                {
                    processIdParam = new NamedParameter(HostProcessIdName, "0", DataTypeSimple.Integer);
                    namedParameters.Add(processIdParam);
                }
                // Invariant culture keeps the ID free of group separators, e.g. 12345 stays
                // "12345".
                processIdParam.Value = Process.GetCurrentProcess().Id.ToString(CultureInfo.InvariantCulture);

                // store in file
                var tempFile = CreateParameterFile(namedParameters);

                // Get executable path 
                string repotingClientLocation = Path.Combine(path, ClientProcessName + ".exe");

                // The nonce starts as the parameter file path, which ends in a GUID, so it becomes
                // five characters of that GUID.
                var nonce = tempFile;

                // no context file use tracking id
                if (string.IsNullOrEmpty(nonce))
                {
                    nonce = trackingId;
                }

                // no context file no tracking id => use default
                if (string.IsNullOrEmpty(nonce))
                {
                    nonce = string.Empty;
                }

                // use the five letters before the last one only
                if (nonce.Length > 6)
                {
                    // Takes the five characters that end one before the last: for "abcdefgh"
                    // (length 8), Substring(2, 5) gives "cdefg". Values of six characters or fewer
                    // are used whole.
                    nonce = nonce.Substring(nonce.Length - 6, 5);
                }

                // build arguments
                var args = new StringBuilder();
                var argList = new System.Collections.Generic.List<string>();
                // string.Join uses the nonce as the separator, not as an element: nonce "cdefg",
                // endpoint "ep", machine "PC" and user "u" give "epcdefgPCcdefgu". This string is
                // the DPAPI entropy, so unprotecting the password needs exactly the same string.
                var secret = Encrypt(string.Join(nonce, endpoint, Environment.MachineName, user), password);

                // Each call appends /name="value" with embedded quotes doubled; the order of these
                // calls is the order on the command line.
                AppendArgument(args, argList, "endpoint", endpoint);
                AppendArgument(args, argList, "language", language);
                AppendArgument(args, argList, "user", user);
                AppendArgument(args, argList, "key", key);
                AppendArgument(args, argList, "applicationId", applicationId);
                AppendArgument(args, argList, "password", secret);
                // The path of the parameter file is passed instead of the parameters themselves.
                AppendArgument(args, argList, "parameters", tempFile);
                AppendArgument(args, argList, "action", action);
                AppendArgument(args, argList, "trackingId", trackingId);
                AppendArgument(args, argList, "reportingApplication", reportingApplication.ToString());
                // XmlConvert writes "true" or "false" in lower case, independent of culture.
                AppendArgument(args, argList, "useGlobal", XmlConvert.ToString(useGlobal));

                // EnableRaisingEvents is needed for the Exited event that ends the watch loop.
                _clientProcess = new Process
                {
                    StartInfo = new ProcessStartInfo
                    {
                        FileName = repotingClientLocation,
                        Arguments = args.ToString()
                    },
                    EnableRaisingEvents = true
                };

                _clientProcess.Exited -= ClientProcessOnExited;

                // create reporting client process
                if (!_clientProcess.Start())
                {
                    // If Start reports that no new process was started, Open returns without
                    // subscribing Exited or starting the watcher, so no OnClose follows this call.
                    return;
                }

                // Subscribed after a successful Start; the handler disposes the process and clears
                // _processRunning, which ends WatchProcess.
                _clientProcess.Exited += ClientProcessOnExited;

                // start watch process; Close disposes the watcher, so it is made here when missing.
                // Cancellation support is required because Close calls CancelAsync.
                if (_worker == null)
                {
                    _worker = new BackgroundWorker
                    {
                        WorkerReportsProgress = true,
                        WorkerSupportsCancellation = true
                    };
                    _worker.DoWork += WatchProcess;
                    _worker.RunWorkerCompleted += WatchProcessCompleted;
                }
                // Set before RunWorkerAsync because WatchProcess loops only while this flag is
                // true.
                _processRunning = true;
                _worker.RunWorkerAsync();
            }
            catch (Exception ex)
            {
                // Failures are logged and raised as the error of the action (viewer or designer).
                // The caller gets no exception and no return value.
                TraceLog.Logger.Error(ReportingLocalizationManager.Get("Msg_ErrorOpeningDesigner", ex.Message));
                // No service exists when the action or tracking id was empty or the failure came
                // before CreateReportEventServiceHost; then the error is only logged.
                _reportEventService?.RaiseHostError(action, ex);
            }
        }

        /// <summary>
        /// Sets the current focus to the reporting process
        /// </summary>
        public void Activate()
        {
            // Without a known handle there is nothing to bring to front; OnActivate subscribers
            // receive the handle and perform the activation themselves.
            if (MainWindowHandle <= 0)
            {
                return;
            }

            // Exceptions from subscribers are swallowed so that Open can call Activate and return
            // without failing.
            try
            {
                if (OnActivate != null)
                {
                    OnActivate(this, new RealTimeData.Common.EventArgs<int>(MainWindowHandle));
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// Closes the <see cref="Process"/>
        /// </summary>
        public void Close()
        {
            // Ending the watcher by cancellation means WatchProcessCompleted sees Cancelled or a
            // replaced worker, so OnClose is not raised for a client closed this way.
            try
            {
                // Asks the client window to close and releases the Process object; this does not
                // wait for the process to end.
                DisposeClientProcess();

                if (_worker == null)
                {
                    return;
                }

                if (_processRunning)
                {
                    // Blocks the caller, checking every 10 ms, until WatchProcess notices the
                    // cancellation on its 100 ms poll and clears the flag after leaving its loop.
                    _worker.CancelAsync();

                    while (_processRunning)
                    {
                        System.Threading.Thread.Sleep(10);
                    }
                }
                // After disposing and nulling, the next Open creates a fresh worker, and this
                // worker's completion event is ignored because it no longer matches _worker.
                _worker.Dispose();
                _worker = null;
            }
            catch (Exception ex)
            {
                TraceLog.Logger.Error(ReportingLocalizationManager.Get("Msg_ErrorOpeningDesigner", ex.Message));
            }
        }

        #endregion

        #region Private Methods

        private void CreateReportEventServiceHost()
        {
            // Returns before disposing anything, so when either value is empty the previous
            // service and host stay in place.
            if (string.IsNullOrEmpty(ClientAction))
            {
                return;
            }

            if (string.IsNullOrEmpty(TrackingId))
            {
                return;
            }

            DisposeReportEventServiceHost();
            DisposeReportEventService();

            // The service is created first because the host is constructed with it.
            CreateReportEventService(ClientAction);
            _reportEventServiceHost = new ReportEventServiceHost(ClientAction, TrackingId, _reportEventService);
        }

        /// <summary>
        /// Only the exact, case-sensitive strings "view" and "design" wire handlers; any other
        /// action gives a service whose events reach none of this class's handlers.
        /// </summary>
        private void CreateReportEventService(string action)
        {
            _reportEventService = new ReportEventService();

            if (action == "view")
            {
                _reportEventService.OnViewerClose += ServiceOnViewerClose;
                _reportEventService.OnViewerError += ServiceOnViewerError;
                _reportEventService.OnPreviewAvailable += ServiceOnPreviewAvailable;
                _reportEventService.OnViewComplete += ServiceOnViewComplete;
                _reportEventService.OnPrinting += ServiceOnPrinting;
                _reportEventService.OnReadyForPrinting += ServiceOnReadyForPrinting;
                _reportEventService.OnPrintComplete += ServiceOnPrintComplete;
                _reportEventService.OnSendDms += ServiceOnSendDms;
                _reportEventService.OnSendEmail += ServiceOnSendEmail;
            }

            if (action == "design")
            {
                _reportEventService.OnDesignerClose += ServiceOnDesignerClose;
                _reportEventService.OnDesignerDelete += ServiceOnDesignerDelete;
                _reportEventService.OnDesignerError += ServiceOnDesignerError;
                _reportEventService.OnDesignerOpen += ServiceOnDesignerOpen;
                _reportEventService.OnDesignerPreview += ServiceOnDesignerPreview;
                _reportEventService.OnDesignerSave += ServiceOnDesignerSave;
                _reportEventService.OnDesignerGetReport += ServiceOnDesignerGetReport;
                _reportEventService.OnDesignerGetOriginalReport += ServiceOnDesignerGetOriginalReport;
                _reportEventService.OnGetReportParameters += ServiceOnGetReportParameters;
            }
        }

        /// <summary>
        /// Runs when the client ends. The exit code is read before DisposeClientProcess because a
        /// disposed Process no longer provides it, and the sender is preferred because
        /// _clientProcess may already have been replaced or nulled.
        /// </summary>
        private void ClientProcessOnExited(object sender, EventArgs e)
        {
            var process = sender as Process ?? _clientProcess;
            var exitCode = process != null ? process.ExitCode : 0;
            DisposeClientProcess();
            // Clearing the flag lets WatchProcess leave its loop within about 100 ms, after which
            // WatchProcessCompleted reports _processExitCode through OnClose. For example, a
            // client exiting with 104 gives OnClose the value 104, and GetException(104) yields
            // the report-not-found text.
            _processRunning = false;
            _processExitCode = exitCode;
            MainWindowHandle = 0;
        }

        /// <summary>
        /// Raised by the BackgroundWorker after WatchProcess returns, on the synchronization
        /// context captured at RunWorkerAsync when one exists.
        /// </summary>
        private void WatchProcessCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            try
            {
                MainWindowHandle = 0;

                // A worker that was replaced by a later Open must not end the current watch.
                if (!ReferenceEquals(sender, _worker))
                {
                    return;
                }

                _processRunning = false;

                // A cancelled watch comes from Close, which reports nothing.
                if (e.Cancelled)
                {
                    return;
                }

                if (OnClose != null)
                {
                    OnClose(this, new RealTimeData.Common.EventArgs<int>(_processExitCode));
                }

                // Reset so that a later watch ending without an Exited call reports 0.
                _processExitCode = 0;
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        /// Runs on a thread-pool thread and only polls, checking every 100 ms whether the Exited
        /// handler cleared the flag or Close requested cancellation.
        /// </summary>
        private void WatchProcess(object sender, DoWorkEventArgs e)
        {
            try
            {
                var worker = sender as BackgroundWorker;
                if (worker == null)
                {
                    return;
                }

                while (_processRunning)
                {
                    // check for cancellation
                    if (worker.CancellationPending)
                    {
                        // Marks the result as cancelled so that WatchProcessCompleted skips
                        // OnClose.
                        e.Cancel = true;
                        break;
                    }
                    System.Threading.Thread.Sleep(100);
                }

                // Cleared here as well so that the wait loop in Close ends after cancellation,
                // when the Exited handler has not run.
                _processRunning = false;
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        /// Writes the parameters to a new file named by a GUID in the application data folder and
        /// returns its full path, which Open passes to the client. Null parameters produce a file
        /// holding an empty container.
        /// </summary>
        private static string CreateParameterFile(NamedParameters namedParameters)
        {
            var appData = ConfigurationService.GetApplicationDataPath(false);
            var tempFile = Path.Combine(appData, Guid.NewGuid().ToString());

            // create empty container
            if (namedParameters == null)
            {
                namedParameters = new NamedParameters();
            }

            // check directory existing
            if (!Directory.Exists(appData))
            {
                Directory.CreateDirectory(appData);
            }

            // check file existing
            if (File.Exists(tempFile))
            {
                // The GUID name makes a collision unlikely; an existing file of that name would be
                // replaced.
                File.Delete(tempFile);
            }

            // create the file
            using (var stream = File.Create(tempFile))
            {
                // write the serialized context to the disk
                var serializer = new SData.Serialization.DataContainerBinarySerializer();
                serializer.WriteToStream(namedParameters, stream, null);
                stream.Close();
                stream.Dispose();
            }

            return tempFile;
        }

        /// <summary>
        /// Append an argument
        /// </summary>
        /// <param name="args"></param>
        /// <param name="argList"></param>
        /// <param name="startTag"></param>
        /// <param name="field"></param>
        private static void AppendArgument(StringBuilder args, System.Collections.Generic.ICollection<string> argList, string startTag, string field)
        {
            // create shortcut as well
            var arg = "/" + startTag + "=" + field;
            // A null field is passed as an empty quoted value below.
            argList.Add(arg);

            // multiple typed
            var text = "/" + startTag + "=\"" + (field ?? string.Empty).Replace("\"", "\"\"") + "\" ";
            // Produces a quoted value with doubled inner quotes and a trailing space as separator:
            // tag "user" and value he said "hi" give /user="he said ""hi""" followed by a space.
            args.Append(text);
        }

        /// <summary>
        /// Maps a client exit code to an exception whose message combines the code, a line break
        /// and a detail text. For example, 102 gives the missing-endpoint detail, while 110 or any
        /// unlisted code keeps Properties.Resources.ErrorGeneral; 100 uses the localized
        /// ErrorGeneral entry instead.
        /// </summary>
        public static Exception GetException(int exitCode)
        {
            var detail = Properties.Resources.ErrorGeneral;

            switch (exitCode)
            {
                case ErrorStartUp:
                    detail = ReportingLocalizationManager.Get("ErrorStartUpDesigner");
                    break;
                case ErrorEndpointMissing:
                    detail = ReportingLocalizationManager.Get("ErrorMissingEndpoint");
                    break;
                case ErrorKeyMissing:
                    detail = ReportingLocalizationManager.Get("ErrorMissingReportKey");
                    break;
                case ErrorReportNotFound:
                    detail = ReportingLocalizationManager.Get("ErrorReportNotFound");
                    break;
                case ErrorNoDeletePermission:
                    detail = ReportingLocalizationManager.Get("ErrorNoDeletePermission");
                    break;
                case ErrorNoUpdatePermission:
                    detail = ReportingLocalizationManager.Get("ErrorNoUpdatePermission");
                    break;
                case ErrorRuntime:
                    detail = ReportingLocalizationManager.Get("ErrorDesignerRuntime");
                    break;
                case ErrorGeneral:
                    detail = ReportingLocalizationManager.Get("ErrorGeneral");
                    break;
            }

            return new Exception(ReportingLocalizationManager.Get("ErrorOpeningReportDesigner", exitCode, Environment.NewLine, detail));
        }

        /// <summary>
        /// Protects the UTF-8 bytes of the password with DPAPI in CurrentUser scope, using the
        /// UTF-8 bytes of secret as extra entropy, and returns the result as Base64. Only the same
        /// Windows user, supplying the same entropy, can unprotect it.
        /// </summary>
        private static string Encrypt(string secret, SecureString password)
        {
            var decryptedString = RequestInfo.SecureStringToString(password);
            var binaryPassword = Encoding.UTF8.GetBytes(decryptedString);
            var entropy = Encoding.UTF8.GetBytes(secret);

            var encryptedPassword = ProtectedData.Protect(binaryPassword, entropy, DataProtectionScope.CurrentUser);
            return Convert.ToBase64String(encryptedPassword);
        }

        /// <summary>
        /// Like the printing, print-complete, preview and view-complete handlers, this first
        /// reports the parameters through OnNamedParametersChanged (only when present) and then
        /// raises the specific event even for null arguments. The service's sender is passed on,
        /// not this object.
        /// </summary>
        private void ServiceOnSendEmail(object sender, RealTimeData.Common.EventArgs<NamedParameters> e)
        {
            OnReceiveNamedParameters(sender, e);

            if (OnSendEmail != null)
            {
                OnSendEmail(sender, e);
            }
        }

        /// <summary>
        /// Drops null arguments; the bool value itself is not checked.
        /// </summary>
        private void ServiceOnSendDms(object sender, RealTimeData.Common.EventArgs<bool> e)
        {
            if (e == null)
            {
                return;
            }

            // raise Event
            if (OnSendDms != null)
            {
                OnSendDms(sender, e);
            }
        }

        private void ServiceOnPrinting(object sender, RealTimeData.Common.EventArgs<NamedParameters> e)
        {
            OnReceiveNamedParameters(sender, e);

            if (OnPrinting != null)
            {
                OnPrinting(sender, e);
            }
        }

        private void ServiceOnReadyForPrinting(object sender, EventArgs e)
        {
            if (e == null)
            {
                return;
            }

            // raise Event
            if (OnReadyForPrinting != null)
            {
                OnReadyForPrinting(sender, e);
            }
        }

        private void ServiceOnPrintComplete(object sender, RealTimeData.Common.EventArgs<NamedParameters> e)
        {
            OnReceiveNamedParameters(sender, e);

            // raise Event
            if (OnPrintComplete != null)
            {
                OnPrintComplete(sender, e);
            }
        }

        private void ServiceOnPreviewAvailable(object sender, RealTimeData.Common.EventArgs<NamedParameters> e)
        {
            OnReceiveNamedParameters(sender, e);
            // Stores the viewer window handle reported by the service so that a later Open or
            // Activate can bring the viewer to front.
            MainWindowHandle = _reportEventService.WindowHandle;
            if (OnPreviewAvailable != null)
            {
                OnPreviewAvailable(sender, e);
            }
        }

        private void ServiceOnViewComplete(object sender, RealTimeData.Common.EventArgs<NamedParameters> e)
        {
            OnReceiveNamedParameters(sender, e);

            // raise Event
            if (OnViewComplete != null)
            {
                OnViewComplete(sender, e);
            }
        }

        /// <summary>
        /// Only the arguments are checked; the int value is forwarded as is.
        /// </summary>
        private void ServiceOnViewerClose(object sender, RealTimeData.Common.EventArgs<int> e)
        {
            if (e == null)
            {
                return;
            }

            // raise Event
            if (OnViewerClose != null)
            {
                OnViewerClose(sender, e);
            }
        }

        /// <summary>
        /// An error event without an exception is dropped rather than forwarded.
        /// </summary>
        private void ServiceOnViewerError(object sender, RealTimeData.Common.EventArgs<Exception> e)
        {
            if (e == null)
            {
                return;
            }
            if (e.Value == null)
            {
                return;
            }

            if (OnViewerError != null)
            {
                OnViewerError(sender, e);
            }
        }

        /// <summary>
        /// Shared by the viewer handlers; it raises OnNamedParametersChanged only for a non-null
        /// parameter set.
        /// </summary>
        private void OnReceiveNamedParameters(object sender, RealTimeData.Common.EventArgs<NamedParameters> e)
        {
            if (e == null)
            {
                return;
            }

            if (e.Value == null)
            {
                return;
            }

            if (OnNamedParametersChanged != null)
            {
                OnNamedParametersChanged(sender, e);
            }
        }

        /// <summary>
        /// This handler and the designer handlers below drop events whose arguments or value is
        /// null and forward the rest unchanged.
        /// </summary>
        private void ServiceOnDesignerSave(object sender, RealTimeData.Common.EventArgs<ReportPart> e)
        {
            if (e == null)
            {
                return;
            }

            if (e.Value == null)
            {
                return;
            }

            if (OnDesignerSave != null)
            {
                OnDesignerSave(sender, e);
            }
        }

        private void ServiceOnDesignerPreview(object sender, RealTimeData.Common.EventArgs<PreviewInfo> e)
        {
            if (e == null)
            {
                return;
            }

            if (e.Value == null)
            {
                return;
            }

            if (OnDesignerPreview != null)
            {
                OnDesignerPreview(sender, e);
            }
        }

        /// <summary>
        /// The designer reports its window handle here; it becomes MainWindowHandle for Activate
        /// and for the window check in Open.
        /// </summary>
        private void ServiceOnDesignerOpen(object sender, RealTimeData.Common.EventArgs<int> e)
        {
            if (e == null)
            {
                return;
            }

            MainWindowHandle = e.Value;

            if (OnDesignerOpen != null)
            {
                OnDesignerOpen(sender, e);
            }
        }

        private void ServiceOnDesignerError(object sender, RealTimeData.Common.EventArgs<Exception> e)
        {
            if (e == null)
            {
                return;
            }
            if (e.Value == null)
            {
                return;
            }

            if (OnDesignerError != null)
            {
                OnDesignerError(sender, e);
            }
        }

        private void ServiceOnDesignerDelete(object sender, RealTimeData.Common.EventArgs<ReportPart> e)
        {
            if (e == null)
            {
                return;
            }

            if (e.Value == null)
            {
                return;
            }

            if (OnDesignerDelete != null)
            {
                OnDesignerDelete(sender, e);
            }
        }

        private void ServiceOnDesignerClose(object sender, RealTimeData.Common.EventArgs<ReportPart> e)
        {
            if (e == null)
            {
                return;
            }

            if (e.Value == null)
            {
                return;
            }

            if (OnDesignerClose != null)
            {
                OnDesignerClose(sender, e);
            }
        }

        private void ServiceOnDesignerGetOriginalReport(object sender, RealTimeData.Common.EventArgs<ReportPart> e)
        {
            if (e == null)
            {
                return;
            }

            if (e.Value == null)
            {
                return;
            }

            if (OnDesignerGetOriginalReport != null)
            {
                OnDesignerGetOriginalReport(sender, e);
            }
        }

        private void ServiceOnDesignerGetReport(object sender, RealTimeData.Common.EventArgs<ReportPart> e)
        {
            if (e == null)
            {
                return;
            }

            if (e.Value == null)
            {
                return;
            }

            if (OnDesignerGetReport != null)
            {
                OnDesignerGetReport(sender, e);
            }
        }

        private void ServiceOnGetReportParameters(object sender, RealTimeData.Common.EventArgs<ReportParameters> e)
        {
            if (e == null)
            {
                return;
            }

            if (e.Value == null)
            {
                return;
            }

            if (OnGetReportParameters != null)
            {
                OnGetReportParameters(sender, e);
            }
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// Releases the service before the host, and then Close ends the process and the watcher. A
        /// repeated call does nothing more because each step checks for null first.
        /// </summary>
        public void Dispose()
        {
            DisposeReportEventService();
            DisposeReportEventServiceHost();
            Close();
        }

        #endregion

        #region Dispose/Clean Up

        /// <summary>
        /// Asks a running client to close its main window and then releases the Process handle.
        /// Errors from either step are ignored, so teardown still reaches the null assignment.
        /// </summary>
        private void DisposeClientProcess()
        {
            if (_clientProcess == null)
            {
                return;
            }

            try
            {
                try
                {
                    if (!_clientProcess.HasExited)
                    {
                        // CloseMainWindow only posts a close request; the client decides whether
                        // and when to exit.
                        _clientProcess.CloseMainWindow();
                    }
                }
                catch
                {
                    // isn't this important.
                }
                try
                {
                    _clientProcess.Close();
                    _clientProcess.Dispose();
                }
                catch
                {
                    // isn't this important.
                }
                _clientProcess = null;
            }
            catch
            {
                // isn't this important.
            }
        }

        private void DisposeReportEventServiceHost()
        {
            if (_reportEventServiceHost == null)
            {
                return;
            }

            // Stops the host before dropping the reference; the service is released separately by
            // DisposeReportEventService.
            _reportEventServiceHost.Stop();
            _reportEventServiceHost = null;
        }

        /// <summary>
        /// Removes the handlers listed below before dropping the reference. Removing a handler that
        /// was never added has no effect, so both the view and the design handlers are removed
        /// regardless of the action.
        /// </summary>
        private void DisposeReportEventService()
        {
            if (_reportEventService == null)
            {
                return;
            }

            _reportEventService.OnViewerError -= ServiceOnViewerError;
            _reportEventService.OnPreviewAvailable -= ServiceOnPreviewAvailable;
            _reportEventService.OnViewComplete -= ServiceOnViewComplete;
            _reportEventService.OnPrinting -= ServiceOnPrinting;
            _reportEventService.OnReadyForPrinting -= ServiceOnReadyForPrinting;
            _reportEventService.OnPrintComplete -= ServiceOnPrintComplete;
            _reportEventService.OnSendDms -= ServiceOnSendDms;
            _reportEventService.OnSendEmail -= ServiceOnSendEmail;

            _reportEventService.OnDesignerClose -= ServiceOnDesignerClose;
            _reportEventService.OnDesignerDelete -= ServiceOnDesignerDelete;
            _reportEventService.OnDesignerError -= ServiceOnDesignerError;
            _reportEventService.OnDesignerOpen -= ServiceOnDesignerOpen;
            _reportEventService.OnDesignerPreview -= ServiceOnDesignerPreview;
            _reportEventService.OnDesignerSave -= ServiceOnDesignerSave;
            _reportEventService.OnDesignerGetReport -= ServiceOnDesignerGetReport;
            _reportEventService.OnDesignerGetOriginalReport -= ServiceOnDesignerGetOriginalReport;

            _reportEventService = null;
        }

        #endregion
    }
}
