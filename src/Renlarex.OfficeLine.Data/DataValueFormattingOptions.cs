/*
 * Choices for handling invalid dates when formatting; InvalidDateToNull is 0.
 */
namespace Renlarex.OfficeLine.Data
{
    public enum DataValueFormattingOptions
    {
        InvalidDateToNull = 0,
        InvalidDateToNullDate
    }
}
