namespace Renlarex.Shared.ReportViewerControl
{
    using System;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Drawing.Printing;
    using System.IO;
    using System.Linq;
    using System.Reflection;
    using System.Security;
    using System.Windows.Threading;
    using Renlarex.Core.Logging;
    using Renlarex.Shared.RealTimeData.Common;
    using Renlarex.Shared.ReportViewerControl.Communication;
    using Stimulsoft.Report;

    /// <summary>
    /// The model behind the report viewer controls and the report part: runs a report on the app
    /// server (<see cref="Viewer"/>: ExecuteReport, polling, the finished document loaded into
    /// <see cref="Report"/>), prints and exports it, and opens the external reporting client for
    /// the preview and the designer, forwarding that process's events (preview, printing, e-mail,
    /// document management, close, errors).
    /// </summary>
    public class ReportViewerViewModel : INotifyPropertyChanged, IDisposable
    {
        private Viewer _viewer;
        private ReportingClient _client;
        private StiReport _report;
        private PrinterSettings _printerSettings;
        private bool _isPreview;

        private string _endpoint;
        private string _user;
        private SecureString _password;
        private string _language;
        private bool _useGlobal;
        private ReportingApplicationEnum _reportingApplication;

        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>A report run was started and the viewer may take its settings.</summary>
        public event EventHandler OnInitialized;

        public event EventHandler<EventArgs<Exception>> OnError;

        /// <summary>A first part of the document is there (the preview).</summary>
        public event EventHandler OnPreviewAvailable;

        /// <summary>The whole document is there.</summary>
        public event EventHandler OnViewComplete;

        public event EventHandler OnPrinting;

        public event EventHandler OnPrintComplete;

        /// <summary>The report was exported to the file in the argument to be sent by e-mail.</summary>
        public event EventHandler<EventArgs<string>> OnSendEmail;

        /// <summary>The report goes to the document management; a handler may cancel it (false).</summary>
        public event EventHandler<EventArgs<bool>> OnSendDms;

        public event EventHandler<EventArgs<ReportPart>> OnClose;

        /// <summary>The document of the last run.</summary>
        public StiReport Report
        {
            get { return _report; }
            set
            {
                _report = value;
                RaisePropertyChanged("Report");
            }
        }

        /// <summary>The key of the report on the server.</summary>
        public string ReportName { get; set; }

        /// <summary>The title of the report, also the base of export file names.</summary>
        public string ReportCaption
        {
            get { return string.IsNullOrEmpty(_reportCaption) ? ReportName : _reportCaption; }
            set { _reportCaption = value; }
        }

        private string _reportCaption;

        public NamedParameters ReportNamedParameters { get; set; }

        public string ApplicationId { get; set; }

        /// <summary>The address print-queue runs use ({endpoint}/ol/ControlCenterData/{db};{mandant}).</summary>
        public string TempEndpoint { get; set; }

        /// <summary>Without e-mail the printer list offers no e-mail printer.</summary>
        public bool DoNotAllowEMail { get; set; }

        /// <summary>A run for the print queue prints only when asked (PrintReport without arguments).</summary>
        public bool WaitForPrintCommand { get; set; }

        public bool ReadyForPrinting { get; private set; }

        public bool Printing { get; private set; }

        public bool Printed { get; private set; }

        public bool HasErrors { get; private set; }

        /// <summary>
        /// Opens the report preview: the external reporting client runs the report in its own
        /// window and reports back through the client's events.
        /// </summary>
        public void OpenReport(ReportingApplicationEnum reportingApplication, string endpoint, string user, SecureString password, string applicationId, bool isAuthenticated,
            string key, NamedParameters namedParameters, string language, bool useGlobal, bool? isInitial, string trackingId)
        {
            _reportingApplication = reportingApplication;
            TakeRun(endpoint, user, password, applicationId, key, namedParameters, language, useGlobal);
            OpenClient("view", string.IsNullOrEmpty(trackingId) ? Guid.NewGuid().ToString() : trackingId);
        }

        /// <summary>
        /// Runs the report on the server for printing; it is printed once the document is there,
        /// unless <see cref="WaitForPrintCommand"/> is set.
        /// </summary>
        public void PrintReport(string endpoint, string user, SecureString password, string applicationId, string key, NamedParameters namedParameters,
            string language, bool useGlobal, bool? isInitial, string trackingId = "")
        {
            Run(endpoint, user, password, applicationId, key, namedParameters, language, useGlobal, false, isInitial, trackingId);
        }

        private void Run(string endpoint, string user, SecureString password, string applicationId, string key, NamedParameters namedParameters,
            string language, bool useGlobal, bool isPreview, bool? isInitial, string trackingId)
        {
            TakeRun(endpoint, user, password, applicationId, key, namedParameters, language, useGlobal);
            StartViewer(isPreview, isInitial, trackingId);
            OnInitialized?.Invoke(this, EventArgs.Empty);
        }

        private void TakeRun(string endpoint, string user, SecureString password, string applicationId, string key, NamedParameters namedParameters,
            string language, bool useGlobal)
        {
            _endpoint = endpoint;
            _user = user;
            _password = password;
            _language = language;
            _useGlobal = useGlobal;
            ApplicationId = applicationId;
            ReportName = key;
            ReportNamedParameters = namedParameters ?? new NamedParameters();
            ReadyForPrinting = false;
            Printed = false;
            HasErrors = false;
        }

        private void StartViewer(bool isPreview, bool? isInitial, string trackingId)
        {
            DisposeViewer();
            _isPreview = isPreview;
            _viewer = new Viewer();
            _viewer.OnReadChanged += ViewerOnReadChanged;
            _viewer.OnReadComplete += ViewerOnReadComplete;
            _viewer.Open(_endpoint, _user, _password, ApplicationId, ReportName, ReportNamedParameters, _language, _useGlobal, isPreview, true, isInitial, trackingId);
            // A run that was only started is polled by a second open with its tracking id.
            if (isInitial == true && !HasErrors)
                _viewer.Open(_endpoint, _user, _password, ApplicationId, ReportName, ReportNamedParameters, _language, _useGlobal, isPreview, true, false, _viewer.TrackingId);
        }

        /// <summary>Runs the report again with the current parameters.</summary>
        public void ReinitParameters()
        {
            if (string.IsNullOrEmpty(_endpoint))
                return;
            StartViewer(true, null, string.Empty);
        }

        private void ViewerOnReadChanged(object sender, EventArgs<ReportProgessInfo> e)
        {
            var info = e.Value;
            if (info == null || info.Type != ReportProgessInfoTypeEnum.PreviewDataType)
                return;
            if (LoadDocument(info))
                OnPreviewAvailable?.Invoke(this, EventArgs.Empty);
        }

        private void ViewerOnReadComplete(object sender, EventArgs<ReportProgessInfo> e)
        {
            var info = e.Value;
            if (info == null)
                return;
            // Taken: the viewer does not raise the event again.
            info.Canceled = false;

            if (info.Error != null)
            {
                RaiseError(info.Error);
                return;
            }
            if (info.Type != ReportProgessInfoTypeEnum.PreviewDataType || !LoadDocument(info))
                return;

            ReadyForPrinting = true;
            OnViewComplete?.Invoke(this, EventArgs.Empty);
            if (!_isPreview && !WaitForPrintCommand)
                PrintReport();
            // A waiting run is ready: the print queue looks for its next print on this event.
            else if (!_isPreview)
                OnPrinting?.Invoke(this, EventArgs.Empty);
        }

        private bool LoadDocument(ReportProgessInfo info)
        {
            try
            {
                var report = new StiReport();
                if (info.Data != null)
                {
                    info.Data.Position = 0;
                    report.LoadDocument(info.Data);
                }
                else if (!string.IsNullOrEmpty(info.LocalFile))
                {
                    using (var file = File.OpenRead(info.LocalFile))
                        report.LoadDocument(file);
                }
                else
                    return false;
                Report = report;
                return true;
            }
            catch (Exception ex)
            {
                RaiseError(ex);
                return false;
            }
        }

        private void RaiseError(Exception ex)
        {
            HasErrors = true;
            TraceLog.Logger.LogError(ex);
            OnError?.Invoke(this, new EventArgs<Exception>(ex));
        }

        /// <summary>The value of a named parameter of the report, null when absent.</summary>
        public string GetParameterValue(string name)
        {
            var parameter = ReportNamedParameters != null ? ReportNamedParameters.TryGetItem(name) : null;
            return parameter != null ? parameter.Value : null;
        }

        /// <summary>Sets a named parameter of the report, adding it when absent.</summary>
        public void SetParameterValue(string name, string value)
        {
            if (ReportNamedParameters == null)
                ReportNamedParameters = new NamedParameters();
            var parameter = ReportNamedParameters.TryGetItem(name);
            if (parameter == null)
                ReportNamedParameters.Add(new NamedParameter(name, value, Enumerations.DataTypeSimple.String));
            else
                parameter.Value = value;
        }

        /// <summary>
        /// Takes the printer ($StandardPrinter, the default printer when unset) and the number of
        /// copies ($Copies) from the parameters for the next print.
        /// </summary>
        public void InitPrinting()
        {
            var settings = new PrinterSettings();
            var printer = GetParameterValue("$StandardPrinter");
            // "<Standarddrucker>" (see Constants.GetPrinters) stands for the default printer.
            if (!string.IsNullOrEmpty(printer) && printer != "<Standarddrucker>")
                settings.PrinterName = printer;
            short copies;
            if (short.TryParse(GetParameterValue("$Copies"), out copies) && copies > 0)
                settings.Copies = copies;
            _printerSettings = settings;
        }

        /// <summary>Prints the loaded document.</summary>
        public void PrintReport()
        {
            Print(Report);
        }

        /// <summary>Prints the document with the printer and copies of the parameters, without a dialog.</summary>
        public void SimplePrint(StiReport report)
        {
            InitPrinting();
            Print(report);
        }

        private void Print(StiReport report)
        {
            if (report == null || Printing)
                return;
            try
            {
                Printing = true;
                OnPrinting?.Invoke(this, EventArgs.Empty);
                report.Print(false, _printerSettings ?? new PrinterSettings());
                Printed = true;
                OnPrintComplete?.Invoke(this, EventArgs.Empty);
            }
            catch (Exception ex)
            {
                RaiseError(ex);
            }
            finally
            {
                Printing = false;
            }
        }

        /// <summary>Exports the document as PDF and opens the file when view is set.</summary>
        public void ExportPdf(StiReport report, string fileName, bool view)
        {
            ExportDoc(report, StiExportFormat.Pdf, fileName);
            if (view)
                Process.Start(new ProcessStartInfo(fileName) { UseShellExecute = true });
        }

        public void ExportDoc(StiReport report, StiExportFormat format, string fileName)
        {
            if (report == null) throw new ArgumentNullException("report");
            report.ExportDocument(format, fileName);
        }

        /// <summary>An export of the document counts as its output, like a print.</summary>
        public void AfterExport()
        {
            Printed = true;
            OnPrintComplete?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>
        /// Exports the document as PDF into the temporary folder and hands the file to the
        /// e-mail handlers; asks the document management handlers first when toDms is set.
        /// </summary>
        public void SendViaEmail(StiReport report, bool toDms)
        {
            if (toDms)
            {
                var args = new EventArgs<bool>(true);
                OnSendDms?.Invoke(this, args);
                if (!args.Value)
                    return;
            }
            var folder = Constants.CreatePdfTmpPathName();
            Directory.CreateDirectory(folder);
            var fileName = Path.Combine(folder, RemoveInvalidFileNameChars(ReportCaption ?? "Report") + ".pdf");
            ExportDoc(report, StiExportFormat.Pdf, fileName);
            OnSendEmail?.Invoke(this, new EventArgs<string>(fileName));
        }

        /// <summary>Opens the report designer (external reporting client) for the report.</summary>
        public void OpenDesigner()
        {
            OpenClient("design", Guid.NewGuid().ToString());
        }

        /// <summary>Starts the external reporting client, beside this assembly, for the action on the current run.</summary>
        private void OpenClient(string action, string trackingId)
        {
            var path = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location);
            Client.Open(action, trackingId, path, _endpoint, _user, _password, ApplicationId, _language, ReportName, ReportNamedParameters, _reportingApplication, _useGlobal);
        }

        /// <summary>Brings the window of the external reporting client to the front.</summary>
        public void ActivateClientProcess()
        {
            if (_client != null)
                _client.Activate();
        }

        private ReportingClient Client
        {
            get
            {
                if (_client == null)
                {
                    _client = new ReportingClient();
                    _client.OnNamedParametersChanged += (s, e) => ReportNamedParameters = e.Value;
                    _client.OnPreviewAvailable += (s, e) => OnPreviewAvailable?.Invoke(this, EventArgs.Empty);
                    _client.OnViewComplete += (s, e) => OnViewComplete?.Invoke(this, EventArgs.Empty);
                    _client.OnReadyForPrinting += (s, e) => ReadyForPrinting = true;
                    _client.OnPrinting += (s, e) => OnPrinting?.Invoke(this, EventArgs.Empty);
                    _client.OnPrintComplete += (s, e) => { Printed = true; OnPrintComplete?.Invoke(this, EventArgs.Empty); };
                    _client.OnViewerError += (s, e) => RaiseError(e.Value);
                    _client.OnDesignerError += (s, e) => RaiseError(e.Value);
                    _client.OnSendEmail += (s, e) => OnSendEmail?.Invoke(this, new EventArgs<string>(GetParameterValue("$Caption")));
                    _client.OnSendDms += (s, e) => OnSendDms?.Invoke(this, e);
                    _client.OnViewerClose += (s, e) => OnClose?.Invoke(this, new EventArgs<ReportPart>(null));
                    _client.OnDesignerClose += (s, e) => OnClose?.Invoke(this, e);
                }
                return _client;
            }
        }

        /// <summary>An error the viewer's dispatcher did not handle: reported, and marked handled.</summary>
        public void OnUnhandledException(object sender, DispatcherUnhandledExceptionEventArgs e)
        {
            RaiseError(e.Exception);
            e.Handled = true;
        }

        /// <summary>The text without the characters a file name may not hold.</summary>
        public static string RemoveInvalidFileNameChars(string fileName)
        {
            if (fileName == null)
                return null;
            var invalid = Path.GetInvalidFileNameChars();
            return new string(fileName.Where(c => !invalid.Contains(c)).ToArray());
        }

        private void RaisePropertyChanged(string name)
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(name));
        }

        private void DisposeViewer()
        {
            if (_viewer == null)
                return;
            _viewer.OnReadChanged -= ViewerOnReadChanged;
            _viewer.OnReadComplete -= ViewerOnReadComplete;
            _viewer.BackgroundWorkerCancel();
            _viewer.Dispose();
            _viewer = null;
        }

        public void Dispose()
        {
            DisposeViewer();
            if (_client != null)
            {
                _client.Dispose();
                _client = null;
            }
        }
    }
}
