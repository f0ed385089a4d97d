/*
 * Creates the assembly's shared logger on first access and returns that same instance on every
 * later access.
 */
using System;
using Renlarex.Core.Logging;

namespace Renlarex.Shared.ControlCenter.Export
{
    internal static class TraceLog
    {
        private static ILogger _logger = null;
        private static readonly object _lockObject = new Object();

        internal static ILogger Logger
        {
            get
            {
                // The lock keeps concurrent first callers from each creating their own logger.
                lock (_lockObject)
                {
                    if (_logger == null)
                    {
                        _logger = LogManager.GetLogger("RealTimeData", "Client");
                    }

                    return _logger;
                }
            }
        }
    }
}
