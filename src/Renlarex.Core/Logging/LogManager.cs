using System.Reflection;

using JetBrains.Annotations;

using Renlarex.Core.Diagnostics;
using Renlarex.Core.Logging.ETW;

namespace Renlarex.Core.Logging
{
    /// <summary>
    /// Default manager for write logging messages.
    /// 
    /// Example to activate ETW logging (requires correct ETW manifest file provided):
    /// LogManager.WindowsTracingProviderId = "11cfe84e-4b9d-48f9-bdd6-03bed05c2fc5";
    /// ILogger logger = LogManager.GetLogger();
    /// 
    /// Example with system diagnostics logging output only (XML configuration needs to be added):
    /// LoggingConfiguration loggingConfiguration = new LoggingConfiguration();
    /// loggingConfiguration.IsETWLoggingEnabled = false;
    /// ILogger logger = LogManager.GetLogger(loggingConfiguration);
    /// </summary>
    [PublicAPI]
    public static class LogManager
    {
        /// <summary>
        /// Held in a static field, so one value applies to every logger created after it is set;
        /// as all loggers share one tracer, the loggers already built write to it too.
        /// </summary>
        private static string _windowsTracingProviderId;

        static LogManager()
        {
            // Starts empty, which makes GetLoggerInternal use the WindowsEventTracingLogger
            // constructors that take no provider id.
            _windowsTracingProviderId = string.Empty;
        }

        /// <summary>
        /// Globally unique identifier (GUID) that is used for logging events to ETW (Event Tracing for Windows).
        /// Must exist in ETW provider manifest and be registered accordingly in Windows system.
        /// </summary>
        [PublicAPI]
        public static string WindowsTracingProviderId
        {
            get
            {
                return _windowsTracingProviderId;
            }
            set
            {
                _windowsTracingProviderId = value;
            }
        }

        /// <summary>
        /// Returns a logger with settings for writing messages to the operating system's logging system(s) - the Event Log.
        /// </summary>
        /// <returns>logger with settings for writing log to the operating system's logging system(s): Event Log</returns>
        [PublicAPI]
        public static ILogger GetWindowsEventLogLogger()
        {
            return EventLogLogger.Default;
        }

        /// <summary>
        /// Configures the log level all log events are reported to the Windows Event log.
        /// </summary>
        /// <param name="level">a log level from the enumeration LoggingLevel</param>
        [PublicAPI]
        public static void ConfigureWindowsEventLogLogger(LoggingLevel level)
        {
            EventLogLogger.Default.LoggingLevel = level;
        }

        /// <summary>
        /// Returns a new logging object configured to write messages to system diagnostics logging services (e.g. system log).
        /// </summary>
        /// <returns>new logging object for log messages</returns>
        [PublicAPI]
        public static ILogger GetLogger()
        {
            LoggingConfiguration configuration = new LoggingConfiguration();
            if (configuration.IsLogComponentEnabled)
            {
                // Assembly.GetCallingAssembly must be called directly in the public method: moving
                // it into a helper would report this assembly instead of the caller's.
                return GetLoggerInternal(new LogAssemblyInfo(Assembly.GetCallingAssembly()), configuration);
            }

            return GetLoggerInternal(null, configuration);
        }

        /// <summary>
        /// Creates a log message trace source with given context name and log component set to the calling assembly (in order to calculate the path to the log configuration file correctly).
        /// </summary>
        /// <param name="area">name of component area, e.g. 'DatenimportAssistent'</param>
        /// <param name="subArea">name of subarea, e.g. 'Controller'</param>
        /// <returns>an ILogger implementation for tasks assigned to given names</returns>
        [PublicAPI]
        public static ILogger GetLogger(string area, string subArea)
        {
            LoggingConfiguration configuration = new LoggingConfiguration();
            if (configuration.IsLogComponentEnabled)
            {
                return GetLoggerInternal(new LogAssemblyInfo(Assembly.GetCallingAssembly()), area, subArea, configuration);
            }

            // This path drops area and subArea and uses the overload without them. With a default
            // configuration IsLogComponentEnabled is true, so it is reached only if that default
            // changes.
            return GetLoggerInternal(null, configuration);
        }

        /// <summary>
        /// Returns a new logging object configured to write messages to system diagnostics logging services (e.g. system log).
        /// </summary>
        /// <param name="configuration">specifies all required logging configuration options</param>
        /// <returns>new logging object for log messages</returns>
        [PublicAPI]
        public static ILogger GetLogger(LoggingConfiguration configuration)
        {
            // A null configuration throws NullReferenceException here.
            if (configuration.IsLogComponentEnabled)
            {
                return GetLoggerInternal(new LogAssemblyInfo(Assembly.GetCallingAssembly()), configuration);
            }

            return GetLoggerInternal(null, configuration);
        }

        /// <summary>
        /// Creates a log message trace source with given context name.
        /// </summary>
        /// <param name="area">the log area</param>
        /// <param name="configuration">configuration details</param>
        /// <returns>always null</returns>
        [PublicAPI]
        public static ILogger GetLogger(string area, LoggingConfiguration configuration)
        {
            // Returns null for every input; callers must check the result before use.
            return null;
        }

        /// <summary>
        /// Returns the configuration object
        /// </summary>
        /// <returns>logging configuration used by the operation system logs</returns>
        [PublicAPI]
        public static ILoggingOutputConfiguration GetConfiguration()
        {
            // Each call returns a new, empty configuration, so channels added to one result are
            // not seen by the next call.
            ILoggingOutputConfiguration outputConfiguration = new OutputConfiguration();

            return outputConfiguration;
        }

        private static ILogger GetLoggerInternal(LogAssemblyInfo callingAssembly, string area, string subArea, LoggingConfiguration configuration)
        {
            // Provider choice: an empty or null WindowsTracingProviderId selects the constructor
            // without an id. Any other value is passed through unchecked.
            if (configuration.IsOnlyETWLogging)
            {
                if (string.IsNullOrEmpty(WindowsTracingProviderId))
                {
                    return new WindowsEventTracingLogger(callingAssembly, area, subArea);
                }
                return new WindowsEventTracingLogger(callingAssembly, area, subArea, WindowsTracingProviderId);
            }
            if (configuration.IsOnlySystemDiagnosticsLogging)
            {
                return new SystemDiagnosticsTracingLogger(callingAssembly, area, subArea);
            }
            else 
            {
                // The ETW logger is attached before the diagnostics logger, so each message
                // reaches ETW first.
                MultiChannelTracingLogger multiChannelLogger = new MultiChannelTracingLogger();
                if (string.IsNullOrEmpty(WindowsTracingProviderId))
                {
                    multiChannelLogger.Attach(new WindowsEventTracingLogger(callingAssembly, area, subArea));
                }
                else
                {
                    multiChannelLogger.Attach(new WindowsEventTracingLogger(callingAssembly, area, subArea, WindowsTracingProviderId));
                }
                multiChannelLogger.Attach(new SystemDiagnosticsTracingLogger(callingAssembly, area, subArea));
                return multiChannelLogger;
            }
        }

        private static ILogger GetLoggerInternal(LogAssemblyInfo callingAssembly, LoggingConfiguration configuration)
        {
            // Same routing as the overload with area and subArea, but without them.
            if (configuration.IsOnlyETWLogging)
            {
                if (string.IsNullOrEmpty(WindowsTracingProviderId))
                {
                    return new WindowsEventTracingLogger(callingAssembly);
                }
                return new WindowsEventTracingLogger(callingAssembly, WindowsTracingProviderId);
            }
            if (configuration.IsOnlySystemDiagnosticsLogging)
            {
                return new SystemDiagnosticsTracingLogger(callingAssembly);
            }
            else
            {
                MultiChannelTracingLogger multiChannelLogger = new MultiChannelTracingLogger();
                if (string.IsNullOrEmpty(WindowsTracingProviderId))
                {
                    multiChannelLogger.Attach(new WindowsEventTracingLogger(callingAssembly));
                }
                else
                {
                    multiChannelLogger.Attach(new WindowsEventTracingLogger(callingAssembly, WindowsTracingProviderId));
                }
                multiChannelLogger.Attach(new SystemDiagnosticsTracingLogger(callingAssembly));
                return multiChannelLogger;
            }
        }
    }
}
