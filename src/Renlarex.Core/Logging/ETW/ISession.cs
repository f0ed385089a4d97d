/*
 * Settable description of a logging session: its name and directory, separate flags for file and
 * realtime logging, the file mode, a maximum size held as text, its run state and its providers.
 */
using System;
using System.Collections.Generic;

namespace Renlarex.Core.Logging.ETW
{
    public interface ISession
    {
        FileLoggingMode FileLoggingMode { get; set; }
        String MaxFileSize { get; set; }
        StateMode State { get; set; }

        List<IProvider> Providers { get; set; }
        Boolean Realtime { get; set; }
        Boolean FileLogging { get; set; }
        String Name { get; set; }
        String WorkingDirectory { get; set; }
    }
}
