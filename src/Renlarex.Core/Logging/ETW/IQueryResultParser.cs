/*
 * Read-only view of one logging session taken from a query result: its name, file or realtime
 * output, mode, maximum size, state, providers and directory; MaxSize is an Int32 here, while
 * ISession keeps MaxFileSize as a string.
 */
using System;
using System.Collections.Generic;

namespace Renlarex.Core.Logging.ETW
{
    internal interface IQueryResultParser
    {
        String SessionName { get; }
        Boolean IsFileSession { get; }
        Boolean IsRealtimeSession { get; }
        FileLoggingMode LoggingMode { get; }
        Int32 MaxSize { get; }
        StateMode SessionState { get; }

        List<ProviderInfo> Providers { get; }

        String WorkingDirectory { get; }
    }
}
