/*
 * Combinable bits; for example DateTime together with ThreadID is 1 + 8 = 9.
 */
namespace Renlarex.Core.Logging
{
    using System;

    [Flags]
    public enum LoggingOptions 
    {
        None            = 0,
        DateTime        = 1,
        Timestamp       = 2,
        ProcessID       = 4,
        ThreadID        = 8,
        ComponentName   = 16
    }
}
