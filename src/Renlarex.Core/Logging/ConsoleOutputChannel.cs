/*
 * Builds a console sink for one logging area: the constructor stores area, pattern and level, then
 * attaches a colored pattern listener to the trace source obtained for that area.
 */
using System.Diagnostics;
using System.Security.Permissions;
using Renlarex.Core.Diagnostics;

namespace Renlarex.Core.Logging
{
    public class ConsoleOutputChannel : OutputChannel
    {
        public ConsoleOutputChannel(string area, string pattern, LoggingLevel level)
        {
            _level = level;
            _area = area;
            _pattern = pattern;
            // Must run after the assignments, because CreateListener reads area, pattern and
            // level.
            CreateListener();

        }

        private void CreateListener()
        {
            TraceSource source = SystemDiagnosticsTracing.Initialize(_area, GetSystemDiagnosticsLevel());
            ConsoleColoredPatternTraceListener listListener = new ConsoleColoredPatternTraceListener(_pattern);

            source.Listeners.Add(listListener);
        }

    }
}
