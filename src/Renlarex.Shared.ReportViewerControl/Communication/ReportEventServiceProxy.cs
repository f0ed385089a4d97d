/*
 * Client half of the pipe: the constructor builds the channel factory and opens the channel on a
 * thread-pool task, so it returns before the channel is usable. Until the channel is stored after
 * a successful open, and again after Stop, every call goes through Channel and throws
 * CommunicationObjectFaultedException. Each public method encodes its arguments with BinConverter,
 * calls the matching ReportEventService method and decodes any ref, out or return bytes.
 * Completed, Error and Faulted are raised on the thread that opens or faults the channel, not the
 * caller's.
 */
using System;
using System.ServiceModel;
using System.Threading;
using System.Threading.Tasks;
using Renlarex.Core.Logging;
using Renlarex.Shared.RealTimeData.Common;

namespace Renlarex.Shared.ReportViewerControl.Communication
{
    /// <summary>
    /// The reporting client's side of the report event service: a channel to the named pipe of the
    /// client action and run, opened in the background (Completed once it is open, Error when
    /// opening fails, Faulted when the channel breaks), with the service calls in the types of this
    /// part (converted with <see cref="BinConverter"/>).
    /// </summary>
    public class ReportEventServiceProxy
    {
        /// <summary>
        /// Built once in the constructor; Stop closes it, or aborts it when closing fails.
        /// </summary>
        private readonly ChannelFactory<IReportEventService> _factory;
        /// <summary>
        /// Null until Open succeeds and again after Stop; read through Channel.
        /// </summary>
        private IReportEventService _channel;

        public event EventHandler<EventArgs<Exception>> Error;
        public event EventHandler<EventArgs<bool>> Completed;
        public event EventHandler Faulted;

        public ReportEventServiceProxy(string action, string trackingId)
        {
            _factory = new ChannelFactory<IReportEventService>(ReportEventServiceAddress.CreateBinding(), new EndpointAddress(ReportEventServiceAddress.Create(action, trackingId)));
            // Opening runs on a pool thread, so the constructor does not block on the pipe.
            Task.Run(() => Open());
        }

        public CommunicationState State
        {
            get
            {
                // Reports Created until an opened channel is stored, because _channel stays null
                // before that.
                var channel = _channel as ICommunicationObject;
                return channel != null ? channel.State : CommunicationState.Created;
            }
        }

        private void Open()
        {
            try
            {
                var channel = _factory.CreateChannel();
                var communication = (ICommunicationObject)channel;
                // Later breaks of the channel are forwarded as this proxy's Faulted.
                communication.Faulted += (s, e) => Faulted?.Invoke(this, EventArgs.Empty);
                communication.Open();
                // Stored only after Open succeeded, so Channel never hands out an unopened
                // channel.
                _channel = channel;
                Completed?.Invoke(this, new EventArgs<bool>(true));
            }
            catch (Exception ex)
            {
                TraceLog.Logger.LogError(ex);
                Error?.Invoke(this, new EventArgs<Exception>(ex));
                // A failed open raises both Error with the exception and Faulted.
                Faulted?.Invoke(this, EventArgs.Empty);
            }
        }

        public void Stop()
        {
            // Cleared first, so any call after Stop throws through Channel instead of using a
            // closing channel.
            var channel = _channel as ICommunicationObject;
            _channel = null;
            try
            {
                // Only an opened channel is closed gracefully; a faulted or still opening one is
                // aborted.
                if (channel != null && channel.State == CommunicationState.Opened)
                    channel.Close();
                else if (channel != null)
                    channel.Abort();
                _factory.Close();
            }
            catch (Exception ex)
            {
                TraceLog.Logger.LogVerbose("Named Pipe Service Proxy stop: {0}", ex.Message);
                // Any failure while closing leaves the factory aborted.
                _factory.Abort();
            }
        }

        private IReportEventService Channel
        {
            get
            {
                // A local copy keeps a concurrent Stop from turning the checked value into null
                // before it is returned.
                var channel = _channel;
                if (channel == null)
                    throw new CommunicationObjectFaultedException("The report event service channel is not open.");
                return channel;
            }
        }

        /// <summary>
        /// Returns true or throws; it never returns false.
        /// </summary>
        public bool KeepAlive()
        {
            Channel.KeepAlive();
            return true;
        }

        public void RaiseViewerClose(int exitCode) { Channel.RaiseViewerClose(exitCode); }

        public void RaiseViewerError(Exception ex) { Channel.RaiseViewerError(BinConverter.FromObject(ex)); }

        public void RaisePreviewAvailable(int windowHandle, NamedParameters namedParameters) { Channel.RaisePreviewAvailable(windowHandle, BinConverter.FromNamedParameters(namedParameters)); }

        public void RaiseViewComplete(NamedParameters namedParameters) { Channel.RaiseViewComplete(BinConverter.FromNamedParameters(namedParameters)); }

        public void RaisePrinting(NamedParameters namedParameters) { Channel.RaisePrinting(BinConverter.FromNamedParameters(namedParameters)); }

        public void RaisePrintComplete(NamedParameters namedParameters) { Channel.RaisePrintComplete(BinConverter.FromNamedParameters(namedParameters)); }

        public void RaiseSendEmail(NamedParameters namedParameters) { Channel.RaiseSendEmail(BinConverter.FromNamedParameters(namedParameters)); }

        /// <summary>True when the host did not cancel sending to the document management.</summary>
        public bool RaiseSendDms()
        {
            var canceled = false;
            // Starts as not canceled; if the host has no handler the flag comes back false and
            // sending goes ahead.
            Channel.RaiseSendDms(ref canceled);
            return !canceled;
        }

        /// <summary>
        /// The host always returns an encoded set, empty when it has no handler.
        /// </summary>
        public NamedParameters LoadNamedParameters() { return BinConverter.ToNamedParameters(Channel.GetNamedParameters()); }

        public void RaiseReadyForPrinting() { Channel.RaiseReadyForPrinting(); }

        /// <summary>
        /// Answered by the host's CanPrintProperty.
        /// </summary>
        public bool RaiseCanPrint() { return Channel.CanPrint(); }

        public void RaiseDesignerOpen(int windowHandle) { Channel.RaiseDesignerOpen(windowHandle); }

        public void RaiseDesignerClose(ReportPart reportPart) { Channel.RaiseDesignerClose(BinConverter.FromReportPart(reportPart)); }

        public void RaiseDesignerError(Exception ex) { Channel.RaiseDesignerError(BinConverter.FromObject(ex)); }

        public void RaiseDesignerSave(ReportPart reportPart) { Channel.RaiseDesignerSave(BinConverter.FromReportPart(reportPart)); }

        /// <summary>
        /// Returns the part as the host's handlers left it, or the same content when the host has
        /// none.
        /// </summary>
        public ReportPart RaiseDesignerDelete(ReportPart reportPart)
        {
            var data = BinConverter.FromReportPart(reportPart);
            Channel.RaiseDesignerDelete(ref data);
            return BinConverter.ToReportPart(data);
        }

        public ReportPart RaiseDesignerGetReport(ReportPart reportPart)
        {
            var data = BinConverter.FromReportPart(reportPart);
            Channel.RaiseDesignerGetReport(ref data);
            return BinConverter.ToReportPart(data);
        }

        public ReportPart RaiseDesignerGetOriginalReport(ReportPart reportPart)
        {
            var data = BinConverter.FromReportPart(reportPart);
            Channel.RaiseDesignerGetOriginalReport(ref data);
            return BinConverter.ToReportPart(data);
        }

        public void RaiseDesignerPreview(ReportPart reportPart, string contentType, out bool success, out byte[] previewData, out Exception ex)
        {
            byte[] exception;
            Channel.RaiseDesignerPreview(BinConverter.FromReportPart(reportPart), contentType, out success, out previewData, out exception);
            // The host sends an empty array when there is no exception, which becomes null here.
            ex = exception != null && exception.Length > 0 ? BinConverter.ToObject(exception) as Exception : null;
        }

        public ReportParameters LoadReportParameters() { return BinConverter.ToReportParameters(Channel.GetReportParameters()); }
    }
}
