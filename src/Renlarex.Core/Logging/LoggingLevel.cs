/*
 * Severity levels ordered by number; Normal and Debug are aliases for the values of Information
 * and Verbose.
 */
namespace Renlarex.Core.Logging
{
    public enum LoggingLevel
    {
        None        = 0,
        Critical    = 1,
        Error       = 2,
        Warning     = 3,
        Information = 4,
        Verbose     = 5,
        LogAlways   = 255,
        Normal      = Information,
        Debug       = Verbose
    }
}
