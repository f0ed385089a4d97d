namespace Renlarex.Core.Logging
{
    /// <summary>
    /// Defines all settings related to logging. This is a helper class to provide convenience methods.
    /// </summary>
    public class LoggingConfiguration
    {
        /// <summary>
        /// Both output switches default to true in the constructor, so a fresh configuration routes
        /// through the multi-channel branch of LogManager.
        /// </summary>
        private bool _isSystemDiagnosticsLoggingEnabled;
        private bool _isETWLoggingEnabled;
        private LoggingOptions _options;

        /// <summary>
        /// Default constructor with log component enabled.
        /// </summary>
        public LoggingConfiguration()
        {
            // ETW writers exist from Windows XP on; elsewhere only System.Diagnostics is used.
            _isETWLoggingEnabled = Renlarex.Core.SystemUtilities.OSInfos.abXP();
            _isSystemDiagnosticsLoggingEnabled = true;
            // Only the component-name flag is set by default; the other LoggingOptions bits start
            // cleared.
            _options = LoggingOptions.ComponentName;
        }

        /// <summary>
        /// Indicates whether log component is enabled. The log component identifies the calling assembly.
        /// </summary>
        public bool IsLogComponentEnabled
        {
            get
            {
                return (_options & LoggingOptions.ComponentName) == LoggingOptions.ComponentName;
            }
            set
            {
                // Setting true ORs the flag in, so other option bits already set are kept.
                if (value == true)
                {
                    _options |= LoggingOptions.ComponentName;
                }
                else
                {
                    // Clearing with AND-NOT is already a no-op when the bit is unset; this check
                    // only skips that no-op.
                    if ((_options & LoggingOptions.ComponentName) == LoggingOptions.ComponentName)
                    {
                        _options &= ~LoggingOptions.ComponentName;
                    }
                }
            }
        }


        /// <summary>
        /// Indicates whether diagnostics logging is enabled.
        /// </summary>
        public bool IsSystemDiagnosticsLoggingEnabled
        {
            get
            {
                return _isSystemDiagnosticsLoggingEnabled;
            }
            set
            {
                _isSystemDiagnosticsLoggingEnabled = value;
            }
        }

        /// <summary>
        /// Indicates whether ETW logging is enabled.
        /// </summary>
        public bool IsETWLoggingEnabled
        {
            get
            {
                return _isETWLoggingEnabled;
            }
            set
            {
                _isETWLoggingEnabled = value;
            }
        }

        /// <summary>
        /// Indicates whether ETW logging is chosen and diagnostics logging is not chosen.
        /// </summary>
        public bool IsOnlyETWLogging
        {
            get
            {
                // When both switches are false, neither this nor IsOnlySystemDiagnosticsLogging is
                // true, so LogManager falls through to the multi-channel logger with both channels
                // attached.
                return IsETWLoggingEnabled && !IsSystemDiagnosticsLoggingEnabled;
            }
        }

        /// <summary>
        /// Indicates whether diagnostics logging is chosen and ETW logging is not chosen.
        /// </summary>
        public bool IsOnlySystemDiagnosticsLogging
        {
            get
            {
                return !IsETWLoggingEnabled && IsSystemDiagnosticsLoggingEnabled;
            }
        }
    }
}
