/*
 * Target formats for converting a log file: Csv is zero and Xml is one.
 */
namespace Renlarex.Core.Logging.ETW
{
    public enum LogFileConvertionType
    {
        Csv = 0,
        Xml
    }
}
