using System;
using System.ServiceModel;
using Renlarex.Core.Logging;

namespace Renlarex.Shared.ReportViewerControl.Communication
{
    /// <summary>
    /// Serves the given <see cref="ReportEventService"/> on the named pipe of the client action and
    /// run, from construction until <see cref="Stop"/>; the reporting client process calls it
    /// through <see cref="ReportEventServiceProxy"/>.
    /// </summary>
    public class ReportEventServiceHost
    {
        private ServiceHost _host;

        public ReportEventServiceHost(string action, string trackingId, ReportEventService service)
        {
            if (service == null) throw new ArgumentNullException("service");

            var address = ReportEventServiceAddress.Create(action, trackingId);
            service.PipeAddress = address.ToString();
            _host = new ServiceHost(service);
            _host.AddServiceEndpoint(typeof(IReportEventService), ReportEventServiceAddress.CreateBinding(), address);
            _host.Open();
            TraceLog.Logger.LogVerbose("Named Pipe Service Host {0} opened", address);
        }

        public void Stop()
        {
            var host = _host;
            _host = null;
            if (host == null)
                return;
            try
            {
                host.Close();
            }
            catch (Exception ex)
            {
                TraceLog.Logger.LogError(ex);
                host.Abort();
            }
        }
    }
}
