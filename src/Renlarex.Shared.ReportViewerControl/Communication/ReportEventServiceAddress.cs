using System;

namespace Renlarex.Shared.ReportViewerControl.Communication
{
    /// <summary>
    /// The named pipe address of the report event service of one client action and run; host
    /// (this process) and proxy (the reporting client process) build it from the same values.
    /// </summary>
    internal static class ReportEventServiceAddress
    {
        public static Uri Create(string action, string trackingId)
        {
            return new Uri(string.Format("net.pipe://localhost/Renlarex.Shared.ReportViewerControl/ReportEventService/{0}/{1}", Uri.EscapeDataString(action ?? string.Empty), Uri.EscapeDataString(trackingId ?? string.Empty)));
        }

        public static System.ServiceModel.NetNamedPipeBinding CreateBinding()
        {
            return new System.ServiceModel.NetNamedPipeBinding(System.ServiceModel.NetNamedPipeSecurityMode.Transport)
            {
                MaxReceivedMessageSize = int.MaxValue,
                ReceiveTimeout = TimeSpan.MaxValue,
                SendTimeout = TimeSpan.FromMinutes(10),
                ReaderQuotas = System.Xml.XmlDictionaryReaderQuotas.Max
            };
        }
    }
}
