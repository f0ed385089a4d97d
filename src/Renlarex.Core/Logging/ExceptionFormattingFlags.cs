/*
 * Exception formatting options as bits; a value of 3 sets both options.
 */
namespace Renlarex.Core.Logging
{
    using System;

    [Flags]
    public enum ExceptionFormattingFlags
    {
        None = 0,
        IncludeStackTrace = 1,
        IncludeHttpResultContent = 2
    }
}
