/*
 * Describes a report viewer. Open takes connection data, a report key with NamedParameters, a
 * nullable isInitial and a tracking id. Show returns a bool per reporting application, and
 * PreviewData holds raw bytes.
 */
#region Using

using System;
using System.Security;

#endregion

namespace Renlarex.Shared.RealTimeData.Common
{
    public interface IReportViewer
    {
        byte[] PreviewData { get; set; }

        void Open(ReportingApplicationEnum reportingApplication, string endpoint, string user, SecureString password, string applicationId, bool isAuthenticated,
                  string key, NamedParameters namedParameters, string language, bool useGlobal, bool? isInitial, string trackingId);

        bool Show(ReportingApplicationEnum reportingApplication);

        event EventHandler<EventArgs<ReportPart>> OnClose;
        event EventHandler<EventArgs<Exception>> OnError;
    }
}
