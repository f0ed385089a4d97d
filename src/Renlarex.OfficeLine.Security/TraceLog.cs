/*
 * Exposes one logger for the OfficeLine Security category, created once and shared by all callers.
 */
using JetBrains.Annotations;
using Renlarex.Core.Logging;

namespace Renlarex.OfficeLine.Security
{
    internal static class TraceLog
    {
        #region Exposed interfaces

        [NotNull]
        public static ILogger Logger => _logger;

        private static readonly ILogger _logger = LogManager.GetLogger("OfficeLine", "Security");
        #endregion Exposed interfaces
    }
}
