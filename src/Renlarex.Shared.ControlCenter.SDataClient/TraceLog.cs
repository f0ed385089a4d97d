using Renlarex.Core.Logging;

namespace Renlarex.Shared.ControlCenter.SDataClient
{
    /// <summary>
    /// Klasse die einen Logger bereitstellt, der nur einmal instanziiert wird.
    /// </summary>
    internal static class TraceLog
    {
        internal static ILogger Logger
        {
            get
            {
                // The lock makes sure that, with several threads, the logger is created only once;
                // every read pays for the lock.
                lock (_lockObject)
                {
                    return _logger ?? (_logger = LogManager.GetLogger("RealTimeData", "SDataClient"));
                }
            }
        }

        private static ILogger _logger;
        private static readonly object _lockObject = new object();
    }
}
