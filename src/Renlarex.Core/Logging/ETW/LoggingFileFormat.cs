/*
 * Log file formats, with None at zero for no format and five base formats after it.
 */
namespace Renlarex.Core.Logging.ETW
{
    public enum LoggingFileFormat 
    {
        # region no FormatType
        None,
        # endregion

        # region base FormatTypes
        Bin,
        Bincirc,
        Csv,
        Tsv,
        Sql
        # endregion
    }
}
