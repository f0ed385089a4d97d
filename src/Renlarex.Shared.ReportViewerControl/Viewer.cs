using System;

namespace Renlarex.Shared.ReportViewerControl
{
    using System.ComponentModel;
    using System.Diagnostics.CodeAnalysis;
    using System.IO;
    using System.Net;
    using System.Security;
    using System.Threading;
    using System.Xml;
    using System.Xml.Serialization;

    using Renlarex.Core.Data;
    using Renlarex.Core.Diagnostics;
    using Renlarex.Core.Logging;
    using Renlarex.Shared.RealTimeData.Common;
    using Renlarex.Shared.SData.Serialization;

    /// <summary>
    /// Klasse zur Anzeige von Berichten.
    /// </summary>
    public class Viewer : IDisposable
    {
        /// <summary>
        /// Variable für Anzeige des Berichts.
        /// </summary>
        private BackgroundWorker _backgroundWorker;
        /// <summary>
        /// Variable die angibt, ob ein globaler Bericht verarbeitet wird.
        /// </summary>
        private bool _useGlobal;
        /// <summary>
        /// Endpunkt.
        /// </summary>
        private string _endpoint;
        /// <summary>
        /// die benutzte Sprache.
        /// </summary>
        private string _language;
        /// <summary>
        /// der Benutzer.
        /// </summary>
        private string _user;
        /// <summary>
        /// das Kennwort.
        /// </summary>
        private SecureString _password;
        /// <summary>
        /// die Application-Id
        /// </summary>
        private string _applicationId;
        /// <summary>
        /// der Primärschlüssel des Berichts.
        /// </summary>
        private string _key;
        /// <summary>
        /// Occurs when [on close].
        /// </summary>
        public event EventHandler<EventArgs<ReportPart>> OnClose;
        /// <summary>
        /// Raises the on close.
        /// </summary>
        /// <param name="e">The e.</param>
        public void RaiseOnClose(EventArgs<ReportPart> e)
        {
            EventHandler<EventArgs<ReportPart>> onClose = this.OnClose;
            if (onClose != null)
            {
                onClose(this, e);
            }
        }

        /// <summary>
        /// Occurs when [on read complete].
        /// </summary>
        public event EventHandler<EventArgs<ReportProgessInfo>> OnReadComplete;

        /// <summary>
        /// Occurs when [on read changed].
        /// </summary>
        public event EventHandler<EventArgs<ReportProgessInfo>> OnReadChanged;

        /// <summary>
        /// Initializes a new instance of the <see cref="Viewer"/> class.
        /// </summary>
        [SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
        public Viewer()
        {
            // These ServicePointManager settings are process-wide and are set again by every
            // Viewer constructor. They affect all HttpWebRequest traffic in the AppDomain.
            ServicePointManager.CheckCertificateRevocationList = false;
            // POST bodies are sent immediately instead of waiting for a 100-Continue reply.
            ServicePointManager.Expect100Continue = false;
            // Nagle is disabled so the small polling requests go out without coalescing delay.
            ServicePointManager.UseNagleAlgorithm = false;
            // Raises the per-host connection limit, which is 2 by default for client applications.
            ServicePointManager.DefaultConnectionLimit = 1000;
            this._backgroundWorker = new BackgroundWorker();
            this._backgroundWorker.WorkerReportsProgress = true;
            this._backgroundWorker.WorkerSupportsCancellation = true;
            this._backgroundWorker.DoWork += this.BackgroundWorkerDoWork;
            this._backgroundWorker.ProgressChanged += this.BackgroundWorkerProgressChanged;
            this._backgroundWorker.RunWorkerCompleted += this.BackgroundWorkerRunWorkerCompleted;
        }

        /// <summary>
        /// <see cref="object.Finalize()"/>
        /// </summary>
        ~Viewer()
        {
            this.Dispose();
        }

        /// <summary>
        /// <see cref="IDisposable.Dispose" />
        /// </summary>
        public void Dispose()
        {
            if (this._backgroundWorker != null)
            {
                this._backgroundWorker.DoWork -= this.BackgroundWorkerDoWork;
                this._backgroundWorker.ProgressChanged -= this.BackgroundWorkerProgressChanged;
                this._backgroundWorker.RunWorkerCompleted -= this.BackgroundWorkerRunWorkerCompleted;
                // After Dispose the worker is null. ExecuteRequest dereferences it on the async
                // path, so Open must not be used afterwards.
                this._backgroundWorker = null;
            }
        }

        /// <summary>
        /// Gets the startT ime. ReadComplete.
        /// </summary>
        /// <value>The startT ime. ReadComplete.</value>
        public long StartTimeReadComplete { get; private set; }

        /// <summary>
        /// Gets the tracking id.
        /// </summary>
        /// <value>The tracking id.</value>
        public string TrackingId { get; private set; }

        /// <summary>
        /// Gets or sets the proxy.
        /// </summary>
        /// <value>The proxy.</value>
        public IWebProxy Proxy { get; set; }

        /// <summary>
        /// Gets or sets the default polling times in milliseconds
        /// </summary>
        /// <value>The default polling times - milliseconds.</value>
        public int DefaultPollingMillis { get; set; }

        /// <summary>
        /// Gets or sets the user agent.
        /// </summary>
        /// <value>The user agent.</value>
        public string UserAgent { get; set; }

        /// <summary>
        /// Eröffnung des Berichts.
        /// </summary>
        /// <param name="endpoint">der Endpunkt.</param>
        /// <param name="user">der Benutzer.</param>
        /// <param name="password">das Kennwort.</param>
        /// <param name="applicationId">Id der Applikation.</param>
        /// <param name="key">der Primärschlüssel des Berichts.</param>
        /// <param name="parameters">die Parameter.</param>
        /// <param name="language">die benutzte Sprache.</param>
        /// <param name="useGlobal">Indikator für globalen Bericht.</param>
        /// <param name="isPreview">ein Indikator für eine Vorschau.</param>
        /// <param name="isAsync">ein Indikator ob asynchron - oder nicht - geöffnet wird.</param>
        /// <param name="isInitial">
        /// ein Indikator ob ein initialer Open durchgeführt wird (isInitial = true) oder die Ausführung des Reports
        /// für die Vorschau nur fortgesetzt werden soll (isInitial = false)
        /// bzw. die Abfrage des Laufzustandes des Report abgefragt werden soll (isInitial = null).
        /// </param>
        /// <param name="trackingId"></param>
        public void Open(
            string endpoint,
            string user,
            SecureString password,
            string applicationId,
            string key,
            NamedParameters parameters,
            string language,
            bool useGlobal,
            bool isPreview,
            bool isAsync,
            bool? isInitial,
            string trackingId)
        {
            this.Init(endpoint, user, password, applicationId, key, language, useGlobal, trackingId);
            this.ExecuteRequest(parameters, isPreview, isAsync, isInitial);
        }

        /// <summary>
        /// Initialisierung.
        /// </summary>
        /// <param name="endpoint">Der Endpunkt.</param>
        /// <param name="user">Der User.</param>
        /// <param name="password">Das Kennwort</param>
        /// <param name="applicationId">Die Application-Id</param>
        /// <param name="key">Der Primärschlüssel des Berichts.</param>
        /// <param name="language">die benutzte Sprache.</param>
        /// <param name="useGlobal">Indikator ob ein globaler Bericht verarbeitet wird.</param>
        /// <param name="trackingId">Die Tracking-Id, falls nicht angegeben wird eine neue erzeugt.</param>
        private void Init(string endpoint, string user, SecureString password, string applicationId, string key, string language, bool useGlobal, string trackingId)
        {
            // Every Open resets the interval to 333 ms. A DefaultPollingMillis value set before
            // Open is overwritten, so set it after Open instead.
            this.DefaultPollingMillis = 333;
            // A null or empty id starts a new run. Pass the earlier id to resume or query a run
            // that is already started.
            if (string.IsNullOrEmpty(trackingId))
            {
                trackingId = Guid.NewGuid().ToString();
            }

            this.TrackingId = trackingId;
            this._useGlobal = useGlobal;
            this._endpoint = endpoint;
            this._language = language;
            this._user = user;
            this._password = password;
            this._applicationId = applicationId;
            this._key = key;
        }

        /// <summary>
        /// Ausführung der Anfrage.
        /// </summary>
        /// <param name="parameters">die Parameter.</param>
        /// <param name="isPreview">ein Indikator ob es sich um eine Vorschau handelt.</param>
        /// <param name="isAsync">ein Indikator ob asynchron - oder nicht - geöffnet wird.</param>
        /// <param name="isInitial">
        /// ein Indikator ob ein initialer Open durchgeführt wird (isInitial = true) oder die Ausführung des Reports
        /// für die Vorschau nur fortgesetzt werden soll (isInitial = false)
        /// bzw. die Abfrage des Laufzustandes des Report abgefragt werden soll (isInitial = null).
        /// </param>
        private void ExecuteRequest(NamedParameters parameters, bool isPreview, bool isAsync, bool? isInitial)
        {
            bool continueRequest = true;
            RequestInfo requestInfo;

            // isInitial null sends the initial POST and then keeps polling. True sends only the
            // initial POST, so the caller resumes later. False skips the POST and polls an
            // existing run by TrackingId.
            if (isInitial == null || (bool)isInitial)
            {
                requestInfo = this.CreateInitialRequestInfo(this._language, parameters, this._useGlobal, isPreview);
                // Returns true only on 202. On failure OnReadComplete has already been raised, so
                // the worker is not started.
                continueRequest = this.ExecuteInitialRequest(requestInfo);
                // With isInitial true the run is only started here. Polling is left to a later
                // Open with isInitial false and the same trackingId.
                if (isInitial != null && (bool)isInitial)
                {
                    continueRequest = false;
                }
            }
            else
            {
                requestInfo = this.CreatePollingRequestInfo();
            }

            if (continueRequest)
            {
                if (isAsync)
                {
                    this._backgroundWorker.RunWorkerAsync(requestInfo);
                }
                else
                {
                    // The synchronous path calls DoWork directly, so the worker is not running and
                    // IsBusy stays false. That means ReportProgress is skipped inside the loop,
                    // and the finally block raises RunWorkerCompleted itself. On the async path
                    // the BackgroundWorker raises both events.
                    this.BackgroundWorkerDoWork(this._backgroundWorker, new DoWorkEventArgs(requestInfo));
                }
            }
        }

        /// <summary>
        /// Erster http-Request.
        /// </summary>
        /// <param name="requestInfo">der Request.</param>
        /// <returns>True, wenn die initiale Anfrage für den Bericht sinnvoll ist. False, wenn keine Anfrage erfolgen kann.</returns>
        private bool ExecuteInitialRequest(RequestInfo requestInfo)
        {
            var success = false;
            ReportProgessInfo progessInfo;

            try
            {
                var request = new Request();
                request.Execute(requestInfo);
                var statusCode = requestInfo.HttpStatusCode;
                // Only 202 Accepted counts as a started run. Any other status, including 200, is
                // treated as an error response.
                if (statusCode == HttpStatusCode.Accepted)
                {
                    success = true;
                }
                else
                {
                    try
                    {
                        XmlSerializer serializer = new XmlSerializer(typeof(Diagnoses));
                        var diagnoses = serializer.Deserialize(requestInfo.ResponseData) as Diagnoses;
                        requestInfo.ResponseData = null;
                        progessInfo = new ReportProgessInfo(diagnoses, requestInfo.Location);
                    }
                    catch
                    {
                        // Used when the body is not a Diagnoses document or cannot be read. The
                        // message names the URL and status code.
                        progessInfo = new ReportProgessInfo(new Exception(ReportingLocalizationManager.Get("ServerResponseStatusCode", requestInfo.Url, requestInfo.HttpStatusCode)), requestInfo.Url);
                    }

                    // If the diagnoses yield no Error, nothing is raised and false is returned, so
                    // the caller receives no completion event.
                    if (progessInfo.Error != null)
                    {
                        throw progessInfo.Error;
                    }
                }
            }
            catch (Exception ex)
            {
                TraceLog.Logger.LogError(ex);
                progessInfo = new ReportProgessInfo(ex, string.Empty);
                if (this.OnReadComplete != null)
                {
                    // Same acknowledgement loop as in BackgroundWorkerRunWorkerCompleted. The
                    // handler clears Canceled to stop repeats, with at most 10 calls 500 ms apart.
                    // It runs on the thread that called Open.
                    int cancelIndex = 0;
                    progessInfo.Canceled = true;
                    while (progessInfo.Canceled && cancelIndex++ < 10)
                    {
                        this.OnReadComplete(this, new EventArgs<ReportProgessInfo>(progessInfo));
                        if (progessInfo.Canceled)
                        {
                            Thread.Sleep(500);
                        }
                    }
                }
            }

            return success;
        }

        /// <summary>
        /// BackgroundWorker abbrechen.
        /// </summary>
        public void BackgroundWorkerCancel()
        {
            if (this._backgroundWorker != null)
            {
                this._backgroundWorker.CancelAsync();
            }
        }

        /// <summary>
        /// Bearbeitung Ajax Request.
        /// Die Ergebnismeldung wird mittels ProgessInfo() an den Aufrufer zurückgegebene,
        /// ProgessInfo() enthält STOP bei Ende, sonst die Fortschrittsmeldung.
        /// </summary>
        /// <param name="sender">der aufrufende BackgroundWorker.</param>
        /// <param name="e">die Argumente.</param>
        private void BackgroundWorkerDoWork(object sender, DoWorkEventArgs e)
        {
            ReportProgessInfo progessInfo = null;
            // sender is null only when DoWork is invoked synchronously after Dispose. In that case
            // just the finally block runs.
            BackgroundWorker backgroundWorker = sender as BackgroundWorker;

            try
            {
                if (backgroundWorker != null)
                {
                    // fetch request info
                    RequestInfo requestInfo = e.Argument as RequestInfo;

                    // check request info, if null, polling report is over already, just return
                    if (requestInfo == null)
                    {
                        // A null argument means there is nothing to poll. The finally block still
                        // runs and sends the DELETE.
                        return;
                    }

                    var request = new Request();

                    var pollingMillis = this.DefaultPollingMillis;

                    if (requestInfo.HttpStatusCode.Equals(HttpStatusCode.Accepted))
                    {
                        while (requestInfo.HttpStatusCode.Equals(HttpStatusCode.Accepted))
                        {
                            // Cancellation is checked once per poll. A running sleep or request
                            // finishes first, so the delay can be up to pollingMillis plus one
                            // request time.
                            if (backgroundWorker.CancellationPending)
                            {
                                e.Cancel = true;
                                e.Result = null;
                                return;
                            }

                            switch (requestInfo.ContentType)
                            {
                                case "application/pdf":
                                case "application/octet-stream":
                                case "application/vnd.sage.de.container.binary":
                                    if (requestInfo.ResponseData != null)
                                    {
                                        if (backgroundWorker.IsBusy)
                                        {
                                            // While the run is still 202 the server may already
                                            // deliver a partial document. It is reported only when
                                            // its Location differs from the last one, so the same
                                            // document is not re-raised on every poll. A new
                                            // document also restores the default interval.
                                            if (this._previousLocation != requestInfo.Location)
                                            {
                                                pollingMillis = this.DefaultPollingMillis;
                                                this._previousLocation = requestInfo.Location;
                                                progessInfo = new ReportProgessInfo(requestInfo.ResponseData, requestInfo.Location);
                                                backgroundWorker.ReportProgress(1, progessInfo);
                                            }
                                        }
                                    }
                                    else
                                    {
                                        // Binary content with no body while still 202 is treated
                                        // as a failed request.
                                        throw new Exception(string.Format("Request failed, status {0}, content type {1}", requestInfo.HttpStatusCode, requestInfo.ContentType));
                                    }

                                    Thread.Sleep(pollingMillis);
                                    // ResetRequestInfo must run before Execute: it copies the
                                    // server-supplied Location into Url, which is where the next
                                    // GET goes. It also sets the status to OK, so the loop
                                    // continues only if the new response is 202 again.
                                    ResetRequestInfo(requestInfo);
                                    request.Execute(requestInfo);
                                    break;
                                default:
                                    if (requestInfo.ResponseData != null)
                                    {
                                        try
                                        {
                                            XmlSerializer serializer = new XmlSerializer(typeof(Tracking));
                                            var tracking = serializer.Deserialize(requestInfo.ResponseData) as Tracking;
                                            requestInfo.ResponseData = null;
                                            // The server sets the poll interval through the
                                            // Tracking document. If the body is not a Tracking,
                                            // the default is used instead.
                                            pollingMillis = tracking != null ? tracking.pollingMillis : this.DefaultPollingMillis;
                                            progessInfo = new ReportProgessInfo(tracking, requestInfo.Location);
                                            if (backgroundWorker.IsBusy)
                                            {
                                                backgroundWorker.ReportProgress(1, progessInfo);
                                            }
                                        }
                                        catch (Exception ex)
                                        {
                                            TraceLog.Logger.LogError(ex);
                                        }

                                        ResetRequestInfo(requestInfo);
                                        Thread.Sleep(pollingMillis);
                                        request.Execute(requestInfo);
                                    }
                                    else
                                    {
                                        throw new Exception(string.Format("Request failed, status {0}, content type {1}", requestInfo.HttpStatusCode, requestInfo.ContentType));
                                    }

                                    break;
                            }
                        }
                    }

                    // 200 is the final result. The document is either in memory (ResponseData) or,
                    // for large results, in a local file (LocalFile).
                    if (requestInfo.HttpStatusCode.Equals(HttpStatusCode.OK))
                    {
                        // Stamped when the final document arrives, before the result is handed to
                        // the caller.
                        this.StartTimeReadComplete = HighResolutionTimer.Now();
                        if (requestInfo.ResponseData != null)
                        {
                            progessInfo = new ReportProgessInfo(requestInfo.ResponseData, requestInfo.Location);
                            ResetRequestInfo(requestInfo);
                        }
                        else if (requestInfo.IsLargeBlob)
                        {
                            progessInfo = new ReportProgessInfo(requestInfo.LocalFile, requestInfo.Location);
                            ResetRequestInfo(requestInfo);
                        }
                        else
                        {
                            throw new Exception(string.Format("Request failed, status {0}, content type {1}", requestInfo.HttpStatusCode, requestInfo.ContentType));
                        }
                    }
                    else if (requestInfo.Ex != null)
                    {
                        progessInfo = new ReportProgessInfo(requestInfo.Ex, string.Empty);
                    }
                    else if (requestInfo.ResponseData != null)
                    {
                        try
                        {
                            XmlSerializer serializer = new XmlSerializer(typeof(Diagnoses));
                            var diagnoses = serializer.Deserialize(requestInfo.ResponseData) as Diagnoses;
                            requestInfo.ResponseData = null;
                            progessInfo = new ReportProgessInfo(diagnoses, requestInfo.Location);
                        }
                        catch
                        {
                            progessInfo = new ReportProgessInfo(new Exception(ReportingLocalizationManager.Get("ServerResponseStatusCode", requestInfo.Url, requestInfo.HttpStatusCode)), requestInfo.Url);
                        }

                        ResetRequestInfo(requestInfo);
                    }
                    else
                    {
                        throw new Exception(string.Format("Request failed, status {0}, content type {1}", requestInfo.HttpStatusCode, requestInfo.ContentType));
                    }
                }
            }
            catch (Exception ex)
            {
                TraceLog.Logger.LogError(ex);
                progessInfo = new ReportProgessInfo(ex, string.Empty);
            }
            finally
            {
                try
                {
                    Exception error = null;
                    bool isError = false;
                    if (progessInfo != null)
                    {
                        e.Result = progessInfo;
                        error = progessInfo.Error;
                        isError = error != null;
                    }

                    if (backgroundWorker != null)
                    {
                        if (!backgroundWorker.IsBusy)
                        {
                            this.BackgroundWorkerRunWorkerCompleted(backgroundWorker, new RunWorkerCompletedEventArgs(e.Result, error, e.Cancel));
                        }
                    }

                    // The server-side run is deleted on its own thread so completion is not held
                    // up. This happens after every DoWork, including cancellation and errors.
                    // Failures are swallowed inside DeleteRequest.
                    Thread deleteRequestThread = new Thread(new ThreadStart(this.DeleteRequest));
                    deleteRequestThread.Start();
                }
                catch
                {
                }
            }
        }

        /// <summary>
        /// Holds the Location of the last partial document reported by the loop. Init does not
        /// reset it, so the value carries over between Open calls on the same instance.
        /// </summary>
        private string _previousLocation = string.Empty;

        /// <summary>
        /// Abgearbeitete Fortschrittsmeldung an den Aufrufer übermitteln.
        /// </summary>
        /// <param name="sender">der aufrufende BackgroundWorker.</param>
        /// <param name="e">die Argumente.</param>
        private void BackgroundWorkerProgressChanged(object sender, ProgressChangedEventArgs e)
        {
            if (e.UserState == null)
            {
                // kein request
                return;
            }

            ReportProgessInfo progessInfo = e.UserState as ReportProgessInfo;
            if (progessInfo == null)
            {
                return;
            }

            // This class always reports progress as 1, so ProgressPercentage is not a real
            // percentage here.
            progessInfo.ProgressPercentage = e.ProgressPercentage;
            if (this.OnReadChanged != null)
            {
                this.OnReadChanged(this, new EventArgs<ReportProgessInfo>(progessInfo));
            }
        }

        // ReSharper disable RedundantJumpStatement

        /// <summary>
        /// Abgearbeitetes Ergebnis an den Aufrufer übermitteln.
        /// </summary>
        /// <param name="sender">der aufrufende BackgroundWorker.</param>
        /// <param name="e">die Argumente.</param>
        private void BackgroundWorkerRunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            // Default final message, used when the run was cancelled or finished with no error and
            // no result.
            Tracking trackingFinal = new Tracking
            {
                phase = "Beendet",
                phaseDetail = "Beendet",
                progress = (decimal)1,
            };

            ReportProgessInfo progessInfo = new ReportProgessInfo(trackingFinal, string.Empty);

            if (!e.Cancelled)
            {
                // Worker exceptions are wrapped as a single Diagnosis. The caller then gets the
                // same shape as a server error list.
                if (e.Error != null)
                {
                    var result = new Diagnoses();
                    var item = new Diagnosis { message = e.Error.Message, };
                    result.diagnosis = new[] { item };
                    progessInfo = new ReportProgessInfo(result, string.Empty);
                }
                else if (e.Result != null)
                {
                    // If Result is not a ReportProgessInfo, progessInfo becomes null and no
                    // completion event is raised.
                    progessInfo = e.Result as ReportProgessInfo;
                    if (progessInfo != null)
                    {
                        progessInfo.Canceled = e.Cancelled;
                    }
                }
            }
            else
            {
                progessInfo.Canceled = true;
            }

            if (this.OnReadComplete != null && progessInfo != null)
            {

                // Canceled is reused here as an acknowledgement flag, overwriting the value set
                // above. A handler must set it to false to accept the result. Otherwise the event
                // is raised again every 500 ms, at most 10 times, which is roughly 5 s in total.
                int cancelIndex = 0;
                progessInfo.Canceled = true;
                while (progessInfo.Canceled && cancelIndex++ < 10)
                {
                    var handler = this.OnReadComplete;
                    if (handler != null)
                    {
                        handler(this, new EventArgs<ReportProgessInfo>(progessInfo));
                    }

                    if (progessInfo.Canceled)
                    {
                        Thread.Sleep(500);
                    }
                }
            }
        }

        // ReSharper restore RedundantJumpStatement

        /// <summary>
        /// Erstelle die Headerzeilen für den ersten Request.
        /// </summary>
        /// <param name="useGlobal">ein Indikator ob ein globaler Bericht gesucht werden soll oder der mandantenspezifische Bericht gesucht werden soll.</param>
        /// <returns>die Headerzeilen.</returns>
        private static System.Collections.Generic.Dictionary<string, string> CreateHeaders(bool useGlobal)
        {
            // XmlConvert writes lower-case booleans, e.g. "useGlobal:=true" or "useGlobal:=false".
            var result = new System.Collections.Generic.Dictionary<string, string>
                {
                    { "X-ContextToken", "Report" },
                    { "X-SubContext", "useGlobal:=" + XmlConvert.ToString(useGlobal) }
                };

            return result;
        }

        /// <summary>Creates the service request.</summary>
        /// <param name="parameters">The parameters.</param>
        /// <param name="isPreview">ein Indikator ob es sich um eine Vorschau handelt.</param>
        /// <returns>
        /// the MemoryStream.
        /// </returns>
        private MemoryStream CreateServiceRequest(NamedParameters parameters, bool isPreview)
        {
            // Key and KeyValue both carry the report's primary key.
            var serviceRequest = new ReportServiceRequest { IsPreview = isPreview, Key = this._key, KeyValue = this._key, NamedParameters = parameters };
            var result = new MemoryStream();
            var serializer = new DataContainerBinarySerializer();
            serializer.WriteToStream(serviceRequest, result);
            return result;
        }

        /// <summary>
        /// Erzeuge den RequestInfo für die erste Anfrage.
        /// </summary>
        /// <param name="language">die benutzte Sprache.</param>
        /// <param name="parameters">die Parameter.</param>
        /// <param name="useGlobal">ein Indikator ob ein globaler Bericht gesucht werden soll oder der mandantenspezifische Bericht gesucht werden soll.</param>
        /// <param name="isPreview">ein Indikator ob es sich um eine Vorschau handelt.</param>
        /// <returns></returns>
        private RequestInfo CreateInitialRequestInfo(string language, NamedParameters parameters, bool useGlobal, bool isPreview)
        {
            // MemoryStream.ToArray copies the whole buffer regardless of Position, so no rewind is
            // needed after writing.
            var requestData = this.CreateServiceRequest(parameters, isPreview).ToArray();
            RequestInfo requestInfo = new RequestInfo(this.TrackingId, this.CreateInitialUrl(), this._user, this._password, "POST", requestData)
            {
                AcceptLanguage = language,
                Accept = "application/octet-stream,application/xml",
                ContentType = "application/vnd.sage.de.container.binary",
                RequestHeaders = CreateHeaders(useGlobal),
                Proxy = this.Proxy,
                ApplicationId = this._applicationId,
                UserAgent = this.UserAgent
            };

            return requestInfo;
        }

        /// <summary>
        /// Erzeuge den RequestInfo für die weiterer Anfragen.
        /// </summary>
        /// <returns>der Request.</returns>
        private RequestInfo CreatePollingRequestInfo()
        {
            Tracking tracking = new Tracking
            {
                pollingMillis = 10,
                progress = (decimal)0.5,
            };

            MemoryStream memoryStream = new MemoryStream();
            XmlSerializer serializer = new XmlSerializer(typeof(Tracking));
            serializer.Serialize(memoryStream, tracking);
            memoryStream.Position = 0;
            // This is pre-seeded as if the server had answered 202 with a Tracking body
            // (pollingMillis 10, progress 0.5). The first loop pass deserializes it, reports
            // progress and waits 10 ms. ResetRequestInfo then moves Location into Url, so the
            // first real GET goes to the polling URL.
            RequestInfo requestInfo = new RequestInfo(this.TrackingId, string.Empty, this._user, this._password, "GET", null)
            {
                Accept = "application/octet-stream,application/xml",
                Proxy = this.Proxy,
                ApplicationId = this._applicationId,
                UserAgent = this.UserAgent,
                HttpStatusCode = HttpStatusCode.Accepted,
                Location = this.CreatePollingUrl(),
                ResponseData = memoryStream
            };

            return requestInfo;
        }

        /// <summary>
        /// Erzeuge die URL für die erste Anfrage.
        /// </summary>
        /// <returns>die URL.</returns>
        private string CreateInitialUrl()
        {
            // runStamp is local time in round-trip format, so it includes the UTC offset.
            return string.Format("{0}/$service/ExecuteReport?trackingId={1}&runName=full&runStamp={2}", this._endpoint, this.TrackingId, XmlConvert.ToString(DateTime.Now, XmlDateTimeSerializationMode.RoundtripKind));
        }

        /// <summary>
        /// Erzeuge die URL für die weiteren Anfragen.
        /// </summary>
        /// <returns>die URL.</returns>
        private string CreatePollingUrl()
        {
            // Same resource address that DeleteRequest removes with DELETE.
            return string.Format("{0}/$service/ExecuteReport('{1}')", this._endpoint, this.TrackingId);
        }

        /// <summary>
        /// Reset der RequestInfo-Daten.
        /// </summary>
        /// <param name="requestInfo">der RequestInfo.</param>
        private static void ResetRequestInfo(RequestInfo requestInfo)
        {
            // Order matters: Url is taken from Location before Location is cleared. Every
            // follow-up request is a GET accepting PDF or XML.
            requestInfo.RequestData = null;
            requestInfo.ResponseData = null;
            requestInfo.Url = requestInfo.Location;

            requestInfo.Accept = "application/pdf,application/xml";
            requestInfo.ContentType = string.Empty;
            requestInfo.Location = string.Empty;
            requestInfo.LocalFile = string.Empty;
            requestInfo.Ex = null;
            requestInfo.HttpStatusCode = HttpStatusCode.OK;
            requestInfo.HttpMethod = "GET";
        }

        /// <summary>
        /// Lösche den Request auf dem Server.
        /// </summary>
        private void DeleteRequest()
        {
            try
            {
                // fetch request info
                string url = string.Format("{0}/$service/ExecuteReport('{1}')", this._endpoint, this.TrackingId);
                // DELETE is sent to the tracking-id resource. Proxy and UserAgent are not set on
                // this request.
                RequestInfo requestInfo = new RequestInfo(this.TrackingId, url, this._user, this._password, "DELETE", null)
                {
                    AcceptLanguage = this._language,
                    Accept = "text/plain",
                    ContentType = string.Empty,
                    ApplicationId = this._applicationId,
                };

                var request = new Request();
                request.Execute(requestInfo);
            }
            catch
            {
            }
        }

        /// <summary>Gets the edit report permissions.</summary>
        /// <param name="endpoint">The endpoint.</param>
        /// <param name="user">The user.</param>
        /// <param name="password">The password.</param>
        /// <param name="applicationId"></param>
        /// <param name="useGlobal">The is global.</param>
        /// <returns>
        /// The <see cref="GetPermissionsResponse"/>.
        /// </returns>
        [SuppressMessage("Microsoft.Design", "CA1031:DoNotCatchGeneralExceptionTypes", Justification = "Handle all exception.")]
        public static GetPermissionsResponse GetEditReportPermissions(string endpoint, string user, SecureString password, string applicationId, bool useGlobal)
        {
            GetPermissionsResponse result = new GetPermissionsResponse();

            try
            {
                string trackingId = Guid.NewGuid().ToString();

                // die URL wird vom Front-End definiert!

                string url = endpoint.Replace("ControlCenterData", "ControlCenterMetadata") + "/$service/GetPermissions";

                DataContainerBinarySerializer serializer = new DataContainerBinarySerializer();
                GetPermissionsRequest request = new GetPermissionsRequest()
                {
                    PermissionName = "EditReports",
                    OptionName = "EditReports",
                };

                byte[] requestData;
                using (var memory = new MemoryStream())
                {
                    serializer.WriteToStream(request, memory);
                    memory.Position = 0;
                    requestData = memory.ToArray();
                }

                var req = new Request();
                var requestInfo = new RequestInfo(trackingId, url, user, password, "POST", requestData)
                {
                    Accept = "application/vnd.sage.de.container.binary",
                    ContentType = "application/vnd.sage.de.container.binary",
                    RequestHeaders = CreateHeaders(useGlobal),
                    ApplicationId = applicationId
                };

                req.Execute(requestInfo);

                // Both 200 and 201 count as success. If the body is not a DataContainer, the
                // default-constructed response is returned.
                if (requestInfo.HttpStatusCode == HttpStatusCode.OK ||
                    requestInfo.HttpStatusCode == HttpStatusCode.Created)
                {
                    var response = serializer.ReadFromStream(requestInfo.ResponseData) as DataContainer;
                    requestInfo.ResponseData = null;

                    if (response != null)
                    {
                        result.CreateFrom(response);
                    }
                }
                else
                {
                    // A non-success status without a captured exception yields Success false with
                    // an empty Error.
                    if (requestInfo.Ex == null)
                    {
                        result = new GetPermissionsResponse
                                     {
                                         Success = false,
                                         Error = string.Empty
                                     };
                    }
                    else
                    {
                        result = new GetPermissionsResponse
                                     {
                                         Success = false,
                                         Error = requestInfo.Ex.Message
                                     };
                    }
                }

                // Used here only to release the response stream and request buffer; Url and status
                // are not read afterwards.
                ResetRequestInfo(requestInfo);
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);

                result = new GetPermissionsResponse
                             {
                                 Success = false,
                                 Error = ex.Message
                             };
            }

            return result;
        }

        /// <summary>Reports the follow up.</summary>
        /// <param name="endpoint">The endpoint.</param>
        /// <param name="user">The user.</param>
        /// <param name="password">The password.</param>
        /// <param name="applicationId">Id der Applikation.</param>
        /// <param name="useGlobal">ein Indikator ob ein globaler Bericht gesucht werden soll oder der mandantenspezifische Bericht gesucht werden soll.</param>
        /// <param name="reportKey">The report key.</param>
        /// <param name="variables">The variables.</param>
        /// <param name="namedParameters">The named parameters.</param>
        /// <returns>
        /// The <see cref="ReportFollowUpServiceResponse" />.
        /// </returns>
        [SuppressMessage("Microsoft.Design", "CA1031:DoNotCatchGeneralExceptionTypes", Justification = "Handle all exception.")]
        public static ReportFollowUpServiceResponse ReportFollowUp(string endpoint, string user, SecureString password, string applicationId, bool useGlobal, string reportKey, NamedParameters variables, NamedParameters namedParameters)
        {
            ReportFollowUpServiceResponse result = new ReportFollowUpServiceResponse();
            try
            {
                string trackingId = Guid.NewGuid().ToString();

                // die URL wird vom Front-End definiert!
                string url = endpoint + "/$service/FollowUpReport?trackingId=" + Guid.NewGuid();
                DataContainerBinarySerializer serializer = new DataContainerBinarySerializer();

                ReportFollowUpServiceRequest request = new ReportFollowUpServiceRequest { Key = reportKey, Variables = variables, NamedParameters = namedParameters, };
                byte[] requestData;

                using (var memory = new MemoryStream())
                {
                    serializer.WriteToStream(request, memory);
                    memory.Position = 0;
                    requestData = memory.ToArray();
                }

                var req = new Request();

                var requestInfo = new RequestInfo(trackingId, url, user, password, "POST", requestData)
                {
                    Accept = "application/vnd.sage.de.container.binary",
                    ContentType = "application/vnd.sage.de.container.binary",
                    RequestHeaders = CreateHeaders(useGlobal),
                    ApplicationId = applicationId
                };

                req.Execute(requestInfo);

                if (requestInfo.HttpStatusCode == HttpStatusCode.OK ||
                    requestInfo.HttpStatusCode == HttpStatusCode.Created)
                {
                    var response = serializer.ReadFromStream(requestInfo.ResponseData) as DataContainer;
                    requestInfo.ResponseData = null;

                    if (response != null)
                    {
                        result.CreateFrom(response);
                    }
                }
                else if (requestInfo.HttpStatusCode == HttpStatusCode.Accepted)
                {
                    result.Success = true;
                }
                else
                {
                    if (requestInfo.Ex == null)
                    {
                        result = new ReportFollowUpServiceResponse { Success = false, Error = string.Empty };
                    }
                    else
                    {
                        result = new ReportFollowUpServiceResponse { Success = false, Error = requestInfo.Ex.Message };
                    }
                }

                ResetRequestInfo(requestInfo);
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);

                result = new ReportFollowUpServiceResponse { Success = false, Error = ex.Message };
            }

            return result;
        }
    }
}
