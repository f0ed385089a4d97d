/*
 * Holds one report part's preview outcome: the content type and bytes on success, or an exception.
 */
using System;

namespace Renlarex.Shared.RealTimeData.Common
{
    public class PreviewInfo
    {
        public ReportPart ReportPart { get; set; }
        public string ContentType { get; set; }
        public bool Success { get; set; }
        public byte[] PreviewData { get; set; }
        public Exception Ex { get; set; }

    }
}
