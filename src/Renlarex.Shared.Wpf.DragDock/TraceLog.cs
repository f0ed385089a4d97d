/*
 * Creates the shared logger for the DragDock component on first use and hands the same instance to
 * every later caller.
 */
using Renlarex.Core.Logging;

namespace Renlarex.Shared.Wpf.DragDock
{
    /// <summary>
    /// Provides the shared logger for diagnostics.
    /// </summary>
    internal static class TraceLog
    {
        #region members.

        private static ILogger _logger = null;
        private static readonly object _lockObject = new object();

        /// <summary>
        /// Returns logger instance.
        /// </summary>
        internal static ILogger Logger
        {
            get
            {
                // Every access takes the lock, so concurrent first calls create only one logger.
                lock (_lockObject)
                {
                    if (_logger == null)
                        _logger = LogManager.GetLogger("Renlarex.Shared.Wpf", "DragDock");

                    return _logger;
                }
            }
        }
        #endregion
    }

}
