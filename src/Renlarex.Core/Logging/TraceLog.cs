/*
 * Exposes one logger, fetched from LogManager once, when the class is first initialized.
 */
namespace Renlarex.Core.Logging
{
    internal static class TraceLog
    {
        private static readonly ILogger _logger = LogManager.GetLogger("System", "Core");

        public static ILogger Logger
        {
            get { return _logger; }
        }
    }
}
