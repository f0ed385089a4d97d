using System.Diagnostics;

namespace Renlarex.Core.Logging
{
    /// <summary>
    /// Represents a log source and configuration for system diagnostics logging.
    /// </summary>
    public class OutputChannel
    {
        /// <summary>
        /// level to log entries on.
        /// </summary>
        protected LoggingLevel _level;

        /// <summary>
        /// options to log added on every log entry.
        /// </summary>
        protected LoggingOptions _options;

        /// <summary>
        /// the name of the log area.
        /// </summary>
        protected string _area;

        /// <summary>
        /// the pattern for the log to apply.
        /// </summary>
        protected string _pattern;

        /// <summary>
        /// maps the logging level settings to .NET system diagnostics source level settings.
        /// </summary>
        /// <returns>.NET system diagnostics source level</returns>
        protected SourceLevels GetSystemDiagnosticsLevel()
        {
            // Only the five named levels are mapped; any other value, including Off or undefined
            // ones, turns tracing off.
            SourceLevels sourceLevel;
            switch (_level)
            {
                case LoggingLevel.Verbose:
                    sourceLevel = SourceLevels.Verbose;
                    break;
                case LoggingLevel.Information:
                    sourceLevel = SourceLevels.Information;
                    break;
                case LoggingLevel.Warning:
                    sourceLevel = SourceLevels.Warning;
                    break;
                case LoggingLevel.Error:
                    sourceLevel = SourceLevels.Error;
                    break;
                case LoggingLevel.Critical:
                    sourceLevel = SourceLevels.Critical;
                    break;
                default:
                    sourceLevel = SourceLevels.Off;
                    break;
            }

            return sourceLevel;
        }

        /// <summary>
        /// maps the logging options settings to .NET system diagnostics trace logging options settings.
        /// </summary>
        /// <returns>.NET system diagnostics trace log options</returns>
        protected TraceOptions GetLoggingOptions()
        {
            TraceOptions traceOptions;
            // The match is exact: a combined flag value such as DateTime | ThreadID hits default
            // and becomes None. ComponentName also maps to None.
            switch (_options)
            {
                case LoggingOptions.None:
                    traceOptions = TraceOptions.None;
                    break;
                case LoggingOptions.DateTime:
                    traceOptions = TraceOptions.DateTime;
                    break;
                case LoggingOptions.Timestamp:
                    traceOptions = TraceOptions.Timestamp;
                    break;
                case LoggingOptions.ProcessID:
                    traceOptions = TraceOptions.ProcessId;
                    break;
                case LoggingOptions.ThreadID:
                    traceOptions = TraceOptions.ThreadId;
                    break;
                default:
                    traceOptions = TraceOptions.None;
                    break;
            }

            return traceOptions;
        }
    }
}
