/*
 * Options for asynchronous lazy values as bits; for example, UseTaskRun with
 * AllowReturnValueAfterCancellation is 1 + 4 = 5.
 */
using System;

namespace Renlarex.Core.Tools
{
    [Flags]
    public enum AsyncLazyFlags
    {
        None = 0x00,
        UseTaskRun = 0x01,
        ContinueOnCapturedContextRequired = 0x02,
        AllowReturnValueAfterCancellation = 0x04,
        ReexecuteGetValueAfterCancellation = 0x08
    }
}
