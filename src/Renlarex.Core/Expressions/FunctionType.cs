/*
 * Enumerates the functions an expression can apply, grouped into string, numeric, date-time, type
 * conversion, comparison and aggregate functions.
 */
namespace Renlarex.Core.Expressions
{
    public enum FunctionType
    {
        /// <summary>
        /// Zero marks a default value as no function; the rest count up in declaration order, so
        /// Ascii is 1 and Max 49, and reordering members changes them.
        /// </summary>
        NoFunction = 0,

        // String Functions
        Ascii,
        Char,
        Concat,
        SubString,
        Left,
        Right,
        Lower,
        Upper,
        Length,
        Replace,
        Locate,
        Trim,
        LTrim,
        RTrim,

        // Numeric Functions
        Abs,
        Ceil,
        Floor,
        Pow,
        Round,
        Sign,
        Truncate,

        // Date-time Functions
        Year,
        Month,
        Day,
        Hour,
        Minute,
        Second,
        Millisecond,
        CurrentTimestamp,
        CurrentTime,
        CurrentDate,
        DateAdd,
        DateAddMonth,
        DateAddYear,
        DateSub,
        DateSubMonth,
        DateSubYear,
        TimestampAdd,
        TimestampSub,

        // Type conversion Functions
        CastToString,
        CastToDateTime,
        CastToDecimal,
        CastToInt,

        // Comparison Functions
        Coalesce,

        // Aggregate Functions
        Count,
        CountDistinct,
        Sum,
        Min,
        Max
    }
}
