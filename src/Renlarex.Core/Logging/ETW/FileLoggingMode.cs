/*
 * Four ways of writing a log file, numbered zero to three in declaration order.
 */
namespace Renlarex.Core.Logging.ETW
{
    public enum FileLoggingMode
    {
        Append,
        Circular,
        Sequential,
        NewFile
    }
}
