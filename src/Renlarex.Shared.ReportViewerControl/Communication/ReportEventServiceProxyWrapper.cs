/*
 * Relays report viewer and designer events to a ReportEventServiceProxy, keeps that connection
 * alive, and can also watch a host process. The constructor creates the proxy and subscribes to
 * its Error, Completed and Faulted events. Completed marks the connection usable, while Faulted
 * tears the proxy down and rebuilds it a bounded number of times. Most public calls first block
 * until the connection is marked connected and the proxy is Opened, then run the proxy call
 * through ExecuteSafe, which retries once after a communication failure. One shared cancellation
 * token, cancelled when the host exits or reconnection gives up, ends all waiting; failures are
 * caught and logged, and most are also surfaced through OnProxyError.
 */
using System;
using System.Diagnostics;
using System.Threading;
using System.Threading.Tasks;
using Renlarex.Core.Logging;
using Renlarex.Shared.RealTimeData.Common;

namespace Renlarex.Shared.ReportViewerControl.Communication
{
    public class ReportEventServiceProxyWrapper
    {
        /// <summary>
        /// Format with two slots: the tracking id and a status text.
        /// </summary>
        private const string BaseMessage = "Named Pipe Service Proxy Wrapper {0} {1}";
        /// <summary>
        /// Caps the run of consecutive reconnects in OnFaulted, and also sets, as minutes, the
        /// default wait in WaitForOpenedState.
        /// </summary>
        private const int MaxRetries = 10;

        /// <summary>
        /// Raised for proxy errors, exhausted reconnects and failed public calls; exceptions thrown
        /// by its handlers are logged and swallowed.
        /// </summary>
        public event EventHandler<EventArgs<Exception>> OnProxyError;
        /// <summary>
        /// Raised when the watched host process exits, after the shared token has already been
        /// cancelled.
        /// </summary>
        public event EventHandler<EventArgs<Exception>> HostTerminated;

        private Process _hostProcess;

        private ReportEventServiceProxy _proxy;
        private readonly string _action;
        private readonly string _trackingId;

        /// <summary>
        /// True only between a proxy's Completed event and the next DeinitProxy; the wait loop
        /// polls it.
        /// </summary>
        private bool _isConnected;
        /// <summary>
        /// Counts consecutive faults and is reset to zero on Completed, so only an unbroken run of
        /// faults can exhaust MaxRetries.
        /// </summary>
        private int _retries;

        /// <summary>
        /// Never reset: once cancelled, every later WaitForOpenedState returns false, and the
        /// public calls do nothing and return their defaults.
        /// </summary>
        private readonly CancellationToken _cancellationToken;
        private readonly CancellationTokenSource _cancellationTokenSource;

        public ReportEventServiceProxyWrapper(string action, string trackingId, int hostProcessId)
        {
            _cancellationTokenSource = new CancellationTokenSource();
            _cancellationToken = _cancellationTokenSource.Token;

            _action = action;
            _trackingId = trackingId;

            // Zero or a negative id means no host process is watched. GetProcessById throws if no
            // process has that id, which makes the constructor fail.
            if (hostProcessId > 0)
            {
                _hostProcess = Process.GetProcessById(hostProcessId);
                // Without this, the Process object does not raise Exited.
                _hostProcess.EnableRaisingEvents = true;
                _hostProcess.Exited += HostProcessOnExited;
            }

            InitProxy();
        }

        private void HostProcessOnExited(object sender, System.EventArgs eventArgs)
        {
            if (_cancellationTokenSource != null)
            {
                // Cancelling first releases any thread blocked in the connection wait before
                // subscribers learn of the termination.
                _cancellationTokenSource.Cancel();
            }

            //SRV ... Der Berichtsdienst ist abgestürzt (%d)
            string exceptionMessage = string.Format(ReportingLocalizationManager.Get("ReportingServerCrash", 110));

            if (HostTerminated != null)
            {
                HostTerminated(this, new EventArgs<Exception>(new Exception(exceptionMessage)));
            }
        }

        private void DeinitHostProcess()
        {
            if (_hostProcess == null)
            {
                return;
            }

            // Unsubscribing before Dispose keeps a late exit from raising HostTerminated after
            // Stop.
            _hostProcess.Exited -= HostProcessOnExited;
            _hostProcess.Dispose();
            _hostProcess = null;
        }

        private void InitProxy()
        {
            // Handlers attached here are detached again in DeinitProxy before the proxy is
            // dropped.
            _proxy = new ReportEventServiceProxy(_action, _trackingId);
            _proxy.Error += OnError;
            _proxy.Completed += OnCompleted;
            _proxy.Faulted += OnFaulted;
        }

        private void DeinitProxy()
        {
            // Cleared even when no proxy exists, so waiters keep blocking until a new proxy
            // reports Completed.
            _isConnected = false;

            if (_proxy == null)
            {
                return;
            }

            _proxy.Error -= OnError;
            _proxy.Completed -= OnCompleted;
            _proxy.Faulted -= OnFaulted;
            _proxy.Stop();
            _proxy = null;
        }

        private void OnFaulted(object sender, System.EventArgs e)
        {
            // The faulted proxy is stopped and dropped first, so during the pause below _proxy is
            // null and WaitForOpenedState cannot succeed.
            DeinitProxy();

            // Example: with MaxRetries 10, faults one to ten each rebuild the proxy after a 2000
            // ms pause. An eleventh fault with no Completed in between cancels the shared token
            // and raises "connection lost".
            if (_retries < MaxRetries)
            {
                _retries++;
                TraceLog.Logger.LogVerbose(BaseMessage, _trackingId, $"faulted and retried {_retries}");
                // Blocks the thread that raised Faulted for two seconds before the rebuild.
                Thread.Sleep(2000);
                InitProxy();
                return;
            }

            _cancellationTokenSource.Cancel();
            RaiseProxyError(new Exception(string.Format(BaseMessage, _trackingId, "connection lost")));
        }

        private void OnError(object sender, EventArgs<Exception> e)
        {
            // RaiseProxyError already catches handler failures; this outer guard logs anything
            // else verbosely, so the proxy's Error event does not throw back into the proxy.
            try
            {
                RaiseProxyError(e.Value);
            }
            catch (Exception ex)
            {
                TraceLog.Logger.LogVerbose("Named Pipe Service Proxy Wrapper {0} {1} {2}", _trackingId, "Raise Error Warning (can be ignored)", ex.Message);
            }
        }

        private void OnCompleted(object sender, EventArgs<bool> e)
        {
            // A successful completion ends a run of faults and releases the wait loop.
            _retries = 0;
            _isConnected = true;
        }

        private bool WaitForOpenedState()
        {
            // TimeSpan(days, hours, minutes, seconds) with MaxRetries = 10 gives a ten-minute
            // wait.
            return WaitForOpenedState(new TimeSpan(0, 0, MaxRetries, 0));
        }

        private bool WaitForOpenedState(TimeSpan timeOut)
        {
            try
            {
                // Exceptions here, such as Wait on a task cancelled before it ever ran, are logged
                // and count as not opened.
                WaitForConnectedState(timeOut);
            }
            catch (Exception ex)
            {
                TraceLog.Logger.LogError(ex);
                return false;
            }

            // The wait can end by timeout or cancellation without a connection, so the state is
            // checked again. The token must not be cancelled, and a proxy must exist (it is null
            // while a fault rebuild is pending) and be in the WCF Opened state.
            bool success = !_cancellationToken.IsCancellationRequested && _proxy != null && _proxy.State == System.ServiceModel.CommunicationState.Opened;

            if (!success)
            {
                TraceLog.Logger.LogWarning(BaseMessage, _trackingId, $"WaitForOpenedState failed {timeOut}");
            }

            return success;
        }

        private void WaitForConnectedState(TimeSpan timeOut)
        {
            // Linking to the shared token means a host exit or exhausted reconnects also end the
            // polling, not only the timeout.
            using (CancellationTokenSource cts = CancellationTokenSource.CreateLinkedTokenSource(_cancellationToken))
            {
                Task task = Task.Factory.StartNew(token => WaitForConnectedState((CancellationToken)token), cts.Token);
                // Wait returns false after timeOut; cancelling then makes the polling loop exit
                // within about 100 ms instead of running on in the background.
                bool waited = task.Wait(timeOut);

                if (!waited)
                {
                    cts.Cancel();
                }
            }
        }

        private void WaitForConnectedState(CancellationToken cancellationToken)
        {
            // Polls every 100 ms and returns as soon as _isConnected is true or the token is
            // cancelled, whichever comes first.
            while (!_isConnected)
            {
                if (cancellationToken.IsCancellationRequested)
                {
                    return;
                }

                Thread.Sleep(100);
            }
        }

        public void Stop()
        {
            // Two separate try blocks ensure that a failure while releasing the host process does
            // not skip stopping the proxy. Stop does not cancel the shared token, so a call
            // already waiting keeps polling until its timeout.
            try
            {
                DeinitHostProcess();
                TraceLog.Logger.LogVerbose(BaseMessage, _trackingId, "stopped");
            }
            catch (Exception ex)
            {
                TraceLog.Logger.LogError(ex);
            }

            try
            {
                DeinitProxy();
                TraceLog.Logger.LogVerbose(BaseMessage, _trackingId, "stopped");
            }
            catch (Exception ex)
            {
                TraceLog.Logger.LogError(ex);
            }
        }

        /// <summary>
        /// Runs the call once; only a WCF CommunicationException leads to a second attempt, and any
        /// other exception propagates unchanged.
        /// </summary>
        private T ExecuteSafe<T>(Func<T> function)
        {
            //if communication failed, try to wait for the export service to start and then try again
            //that is, in case the service was restarted from outside e.g. the service area in the date window
            try
            {
                return function();
            }
            catch (Exception ex)
            {
                if (!(ex is System.ServiceModel.CommunicationException))
                {
                    throw;
                }

                try
                {
                    // Waits up to one minute for the connection to be re-established, then repeats
                    // the same call once.
                    if (WaitForOpenedState(new TimeSpan(0, 0, 1, 0)))
                    {
                        return function();
                    }

                    // With no opened connection, the original exception is rethrown; the catch
                    // below logs it the same way as a failed second attempt.
                    throw;
                }
                catch (Exception innerException)
                {
                    TraceLog.Logger.LogError(BaseMessage, _trackingId, $"second execution failed: {innerException}");
                    // Whatever reaches here propagates to the public caller's catch, which reports
                    // it.
                    throw;
                }
            }
        }

        private void ExecuteSafe(Action action)
        {
            // Wraps the action as a function returning null so that both overloads share one retry
            // path.
            ExecuteSafe<object>(() =>
                                {
                                    action();
                                    return null;
                                });
        }

        public bool KeepAlive()
        {
            // No wait and no retry: returns false at once when no proxy exists or the call throws.
            try
            {
                if (_proxy != null)
                {
                    return _proxy.KeepAlive();
                }
            }
            catch (Exception ex)
            {
                TraceLog.Logger.LogError(ex);
            }
            return false;
        }

        private void RaiseProxyError(Exception ex)
        {
            try
            {
                // Logged at error level before notifying, so the failure is recorded even with no
                // subscribers or a throwing handler.
                TraceLog.Logger.LogError("Named Pipe Service Proxy Wrapper {0} {1} {2}", _trackingId, "ProxyError: ", ex);

                if (OnProxyError != null)
                {
                    OnProxyError(this, new EventArgs<Exception>(ex));
                }
            }
            catch (Exception e)
            {
                TraceLog.Logger.LogVerbose("Named Pipe Service Proxy Wrapper {0} {1} {2}", _trackingId, "Raise Error Warning (can be ignored)", e);
            }
        }

        public void RaiseViewerClose(int exitCode)
        {
            // Sent without waiting for the opened state, and failures are only logged verbosely
            // rather than raised through OnProxyError.
            try
            {
                if (_proxy != null)
                {
                    _proxy.RaiseViewerClose(exitCode);
                }
            }
            catch (Exception ex)
            {
                TraceLog.Logger.LogVerbose("Named Pipe Service Proxy Wrapper {0} {1} {2}", _trackingId, "Viewer Close Warning (can be ignored)", ex);
            }
        }

        public void RaiseViewerError(Exception proxyError)
        {
            try
            {
                // The pattern shared by the Raise and Load calls: wait up to ten minutes for an
                // opened connection, run the proxy call through ExecuteSafe, and turn any
                // exception into OnProxyError. If the wait fails, the call is skipped without
                // notice.
                if (WaitForOpenedState())
                {
                    ExecuteSafe(() => _proxy.RaiseViewerError(proxyError));
                }
            }
            catch (Exception ex)
            {
                RaiseProxyError(ex);
            }
        }

        public void RaisePreviewAvailable(int windowHandle, NamedParameters namedParameters)
        {
            try
            {
                if (WaitForOpenedState())
                {
                    ExecuteSafe(() => _proxy.RaisePreviewAvailable(windowHandle, namedParameters));
                }
            }
            catch (Exception ex)
            {
                RaiseProxyError(ex);
            }
        }

        public void RaiseViewComplete(NamedParameters namedParameters)
        {
            try
            {
                if (WaitForOpenedState())
                {
                    ExecuteSafe(() => _proxy.RaiseViewComplete(namedParameters));
                }
            }
            catch (Exception ex)
            {
                RaiseProxyError(ex);
            }
        }

        public void RaisePrinting(NamedParameters namedParameters)
        {
            try
            {
                if (WaitForOpenedState())
                {
                    ExecuteSafe(() => _proxy.RaisePrinting(namedParameters));
                }
            }
            catch (Exception ex)
            {
                RaiseProxyError(ex);
            }
        }

        public void RaisePrintComplete(NamedParameters namedParameters)
        {
            try
            {
                if (WaitForOpenedState())
                {
                    ExecuteSafe(() => _proxy.RaisePrintComplete(namedParameters));
                }
            }
            catch (Exception ex)
            {
                RaiseProxyError(ex);
            }
        }

        public void RaiseSendEmail(NamedParameters namedParameters)
        {
            try
            {
                if (WaitForOpenedState())
                {
                    ExecuteSafe(() => _proxy.RaiseSendEmail(namedParameters));
                }
            }
            catch (Exception ex)
            {
                RaiseProxyError(ex);
            }
        }

        public void RaiseSendDms(ref bool canceled)
        {
            try
            {
                if (WaitForOpenedState())
                {
                    // canceled receives the inverse of the proxy's result; it keeps the caller's
                    // value when the connection never opens or the call fails.
                    canceled = ExecuteSafe(() => !_proxy.RaiseSendDms());
                }
            }
            catch (Exception ex)
            {
                RaiseProxyError(ex);
            }
        }

        public NamedParameters LoadNamedParameters()
        {
            try
            {
                if (WaitForOpenedState())
                {
                    // Null is returned when the connection does not open or the call fails.
                    return ExecuteSafe(() => _proxy.LoadNamedParameters());
                }
            }
            catch (Exception ex)
            {
                RaiseProxyError(ex);
            }
            return null;
        }

        public void RaiseReadyForPrinting()
        {
            try
            {
                if (WaitForOpenedState())
                {
                    ExecuteSafe(() => _proxy.RaiseReadyForPrinting());
                }
            }
            catch (Exception ex)
            {
                RaiseProxyError(ex);
            }
        }

        public bool RaiseCanPrint()
        {
            try
            {
                if (WaitForOpenedState())
                {
                    // False is returned when the connection does not open or the call fails.
                    return ExecuteSafe(() => _proxy.RaiseCanPrint());
                }
            }
            catch (Exception ex)
            {
                RaiseProxyError(ex);
            }
            return false;
        }

        public void RaiseDesignerOpen(int windowHandle)
        {
            try
            {
                if (WaitForOpenedState())
                {
                    ExecuteSafe(() => _proxy.RaiseDesignerOpen(windowHandle));
                }
            }
            catch (Exception ex)
            {
                RaiseProxyError(ex);
            }
        }

        public void RaiseDesignerClose(ReportPart reportPart)
        {
            try
            {
                if (WaitForOpenedState())
                {
                    ExecuteSafe(() => _proxy.RaiseDesignerClose(reportPart));
                }
            }
            catch (Exception ex)
            {
                // Unlike the other designer calls, failures here are only logged verbosely and not
                // raised through OnProxyError.
                TraceLog.Logger.LogVerbose("Named Pipe Service Proxy Wrapper {0} {1} {2}", _trackingId, "Designer Close Warning (can be ignored)", ex);
            }
        }

        public void RaiseDesignerError(Exception ex)
        {
            try
            {
                if (WaitForOpenedState())
                {
                    ExecuteSafe(() => _proxy.RaiseDesignerError(ex));
                }
            }
            catch (Exception exception)
            {
                RaiseProxyError(exception);
            }
        }

        public void RaiseDesignerSave(ref ReportPart reportPart)
        {
            try
            {
                // A ref parameter cannot be captured by a lambda, so its value is copied to a
                // local first. Here the caller's variable is not reassigned.
                ReportPart rpt = reportPart;

                if (WaitForOpenedState())
                {
                    ExecuteSafe(() => _proxy.RaiseDesignerSave(rpt));
                }
            }
            catch (Exception ex)
            {
                RaiseProxyError(ex);
            }
        }

        public void RaiseDesignerDelete(ref ReportPart reportPart)
        {
            try
            {
                ReportPart rpt = reportPart;

                if (WaitForOpenedState())
                {
                    // The part returned by the proxy replaces the caller's only when the call
                    // succeeds; otherwise the caller's reference stays as passed.
                    reportPart = ExecuteSafe(() => _proxy.RaiseDesignerDelete(rpt));
                }
            }
            catch (Exception ex)
            {
                RaiseProxyError(ex);
            }
        }

        public void RaiseDesignerGetReport(ref ReportPart reportPart)
        {
            try
            {
                ReportPart rpt = reportPart;

                if (WaitForOpenedState())
                {
                    // Same copy-then-assign pattern as RaiseDesignerDelete: the caller's part is
                    // replaced only on success.
                    reportPart = ExecuteSafe(() => _proxy.RaiseDesignerGetReport(rpt));
                }
            }
            catch (Exception ex)
            {
                RaiseProxyError(ex);
            }
        }

        public void RaiseDesignerGetOriginalReport(ref ReportPart reportPart)
        {
            try
            {
                ReportPart rpt = reportPart;

                if (WaitForOpenedState())
                {
                    // Same copy-then-assign pattern: the caller's part is replaced only on
                    // success.
                    reportPart = ExecuteSafe(() => _proxy.RaiseDesignerGetOriginalReport(rpt));
                }
            }
            catch (Exception ex)
            {
                RaiseProxyError(ex);
            }
        }

        public void RaiseDesignerPreview(ReportPart reportPart, string contentType, out bool success, out byte[] previewData, out Exception ex)
        {
            // Defaults are set first, so callers get false, an empty array and null when the
            // connection does not open.
            success = false;
            previewData = new byte[] { };
            ex = null;

            try
            {
                if (WaitForOpenedState())
                {
                    // This call bypasses ExecuteSafe, so a communication failure is not retried
                    // and goes straight to OnProxyError.
                    _proxy.RaiseDesignerPreview(reportPart, contentType, out success, out previewData, out ex);
                }
            }
            catch (Exception exception)
            {
                RaiseProxyError(exception);
            }
        }

        public ReportParameters LoadReportParameters()
        {
            try
            {
                if (WaitForOpenedState())
                {
                    // Null is returned when the connection does not open or the call fails.
                    return ExecuteSafe(() => _proxy.LoadReportParameters());
                }
            }
            catch (Exception ex)
            {
                RaiseProxyError(ex);
            }
            return null;
        }
    }
}
