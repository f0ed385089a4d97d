namespace Renlarex.Shared.RealTimeData.Common
{
    using Renlarex.Core.Logging;

    /// <summary>
    /// Default logger for the common package.
    /// </summary>
    internal static class TraceLog
    {
        internal static ILogger Logger
        {
            get
            {
                // The lock makes the lazy creation run once even when several threads read the
                // logger first at the same moment.
                lock (_lockObject)
                {
                    if (_logger == null)
                    {
                        // Created on first use, not at type load, so the logging setup has to be
                        // in place before the first log call.
                        _logger = LogManager.GetLogger("RealTimeData", "Common");
                    }

                    return _logger;
                }
            }
        }

        /// <summary>
        /// Instance of Renlarex logger to write the log.
        /// </summary>
        private static ILogger _logger;

        /// <summary>
        /// An object to lock.
        /// </summary>
        private static readonly object _lockObject = new object();
    }
}
