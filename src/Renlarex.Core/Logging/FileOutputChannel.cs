/*
 * Builds a file sink for one logging area: the constructor records area, file name, options and
 * level, then adds a delimited-list listener writing to that file to the trace source obtained for
 * the area.
 */
using System.Diagnostics;
using System.Security.Permissions;
using Renlarex.Core.Diagnostics;

namespace Renlarex.Core.Logging
{
    public class FileOutputChannel : OutputChannel
    {
        #region Fields

        private string _logFileName;

        #endregion

        #region Constructors

        public FileOutputChannel(string area, string logFileName, LoggingOptions options, LoggingLevel level)
        {
            _area = area;
            _logFileName = logFileName;
            _options = options;
            _level = level;

            // Must come after the assignments, since the listener is built from the file name, the
            // output options and the level stored above.
            CreateListener();

        }

        #endregion

        #region Methods

        private void CreateListener()
        {
            TraceSource source = SystemDiagnosticsTracing.Initialize(_area, GetSystemDiagnosticsLevel());
            DelimitedListTraceListener delimitedListListener = new DelimitedListTraceListener(_logFileName) { TraceOutputOptions = GetLoggingOptions() };

            source.Listeners.Add(delimitedListListener);
        }

        #endregion

    }
}
