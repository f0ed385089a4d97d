/*
 * Event levels from None to Verbose, with LogAlways set apart at 255; each value equals the
 * same-named LoggingLevel member.
 */
namespace Renlarex.Core.Logging.ETW
{
    public enum ProviderLevel
    {
        None    = 0,
        Critical = 1,
        Error   = 2,
        Warning = 3,
        Information = 4,
        Verbose = 5,
        LogAlways = 255
    }
}
