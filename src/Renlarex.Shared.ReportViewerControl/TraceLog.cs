/*
 * Gives the viewer code one lazily created logger, shared across threads.
 */
namespace Renlarex.Shared.ReportViewerControl {
    using System;
    using Renlarex.Core.Logging;

    internal static class TraceLog {
        private static readonly object _lockObject = new object();
        private static ILogger _logger;

        internal static ILogger Logger {
            get {
                lock (_lockObject) {
                    return _logger ?? (_logger = LogManager.GetLogger("Renlarex.Shared.Reporting", "Viewer"));
                }
            }
        }

        internal static void LogException(Exception ex) {
            // Output is the message, a comma, a newline, a comma, then the stack trace.
            Logger.Error(string.Format("{0},{1},{2}", ex.Message, Environment.NewLine, ex.StackTrace));
        }
    }
}
