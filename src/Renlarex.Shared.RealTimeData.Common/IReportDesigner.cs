/*
 * Describes a report designer that is opened with a report, its parameters and connection data,
 * and that reports back through events. Every event except OnLoaded wraps its payload in
 * EventArgs<T>. Dispose is declared directly rather than through IDisposable, so a using statement
 * cannot call it on this interface type.
 */
#region Using

using System;
using System.Security;

#endregion

namespace Renlarex.Shared.RealTimeData.Common
{
    public interface IReportDesigner
    {
        void Open(ReportingApplicationEnum reportingApplication, ReportPart report, ReportParameters reportParameters, string endpoint,
                  string user, SecureString password, string applicationId, bool isAuthenticated, string language,
                  bool useGlobal);

        void Dispose();

        event EventHandler<EventArgs<PreviewInfo>> OnPreview;
        event EventHandler<EventArgs<ReportPart>> OnSave;
        event EventHandler<EventArgs<ReportPart>> OnClose;
        event EventHandler<EventArgs<Exception>> OnError;
        event EventHandler<EventArgs<ReportPart>> OnDelete;
        event EventHandler<EventArgs<ReportPart>> OnGetOriginalReport;
        event EventHandler OnLoaded;

        ReportPart GetReportPart();
    }
}
