using System;

using Renlarex.Core.Diagnostics.ETW;

namespace Renlarex.Core.Logging.ETW
{
    public class WindowsEventTracingLogger : ILogger
    {
        #region Private fields

        private string             _instanceID;
        private string             _area;
        private string             _subArea;
        private string             _areaSubAreaCombined;
        private LogAssemblyInfo    _callingAssemblyInfo;
        private WindowsEventTracing _internalLogger;
        #endregion

        #region Public Constructors

        /// <summary>
        /// Logger - Constructor 1
        /// Logs to the shared provider ID from the application config
        /// </summary>
        /// <param name="callingAssembly">The calling Executing Assembly</param>
        internal WindowsEventTracingLogger(LogAssemblyInfo callingAssembly)
        {
            Initialize(callingAssembly, String.Empty, String.Empty, String.Empty);
        }

        /// <summary>
        /// Logger - Constructor 2
        /// Logs to the provider ID specified by the parameter <paramref name="providerId"/>
        /// </summary>
        /// <param name="callingAssembly">The calling Executing Assembly</param>
        /// <param name="providerId">the provider ID specified for logging destination</param>
        internal WindowsEventTracingLogger(LogAssemblyInfo callingAssembly, string providerId) 
        {
            Initialize(callingAssembly, String.Empty, String.Empty, providerId);
        }

        /// <summary>
        /// Logger - Constructor 3
        /// Logs to the shared provider ID from the application config
        /// </summary>
        /// <param name="callingAssembly">The calling Executing Assembly</param>
        /// <param name="area">A free definable text that you want to use for area discrimination</param>
        /// <param name="subArea">A free definable text that you want to use for sub area discrimination </param>
        internal WindowsEventTracingLogger(LogAssemblyInfo callingAssembly, string area, string subArea)
        {
            Initialize(callingAssembly, area, subArea, String.Empty);
        }

        /// <summary>
        /// Logger - Constructor 4
        /// Logs to the provider ID specified by the parameter <paramref name="providerId"/>
        /// </summary>
        /// <param name="callingAssembly">The calling Executing Assembly</param>
        /// <param name="area">A free definable text that you want to use for area discrimination</param>
        /// <param name="subArea">A free definable text that you want to use for sub area discrimination </param>
        /// <param name="providerId">the provider ID specified for logging destination </param>
        internal WindowsEventTracingLogger(LogAssemblyInfo callingAssembly, string area, string subArea, string providerId) 
        {
            Initialize(callingAssembly, area, subArea, providerId);
        }

        /// <summary>
        /// Init Logger
        /// </summary>
        /// <param name="callingAssembly">The calling Executing Assembly</param>
        /// <param name="area">A free definable text that you want to use for area discrimination</param>
        /// <param name="subArea">A free definable text that you want to use for sub area discrimination </param>
        /// <param name="providerId">the provider ID specified for logging destination </param>
        private void Initialize(LogAssemblyInfo callingAssembly, string area, string subArea, string providerId) 
        {
            // The ID has to exist before the message prefixes and the component message are built.
            CreateID();

            _callingAssemblyInfo = callingAssembly;
            _area                = area;
            _subArea             = subArea;
            // Empty area and sub-area give "." as the combined text.
            _areaSubAreaCombined = String.Format("{0}.{1}", _area, _subArea);

            CreateInternalLogger(providerId);
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// Logs a verbose message.
        /// </summary>
        /// <param name="message">message to log</param>
        public void Verbose(string message)
        {
            _internalLogger.Verbose(ApplyMessageFormat(message));
        }

        /// <summary>
        /// Logs a verbose message.
        /// </summary>
        /// <param name="message">message to log</param>
        /// <param name="context">The context add by context sensitive logging</param>
        public void Verbose(string message, string context)
        {
            _internalLogger.Verbose(ApplyMessageFormat(message, context));
        }

        /// <summary>
        /// Logs an information message.
        /// </summary>
        /// <param name="message">message to log</param>
        public void Information(string message)
        {
            _internalLogger.Information(ApplyMessageFormat(message));
        }

        /// <summary>
        /// Logs an information message.
        /// </summary>
        /// <param name="message">message to log</param>
        /// <param name="context">The context add by context sensitive logging</param>
        public void Information(string message, string context)
        {
            _internalLogger.Information(ApplyMessageFormat(message, context));
        }

        /// <summary>
        /// Logs a warning message.
        /// </summary>
        /// <param name="message">message to log</param>
        public void Warning(string message)
        {
            _internalLogger.Warning(ApplyMessageFormat(message));
        }

        /// <summary>
        /// Logs a warning message.
        /// </summary>
        /// <param name="message">message to log</param>
        /// <param name="context">The context add by context sensitive logging</param>
        public void Warning(string message, string context)
        {
            _internalLogger.Warning(ApplyMessageFormat(message, context));
        }

        /// <summary>
        /// Logs an error message.
        /// </summary>
        /// <param name="message">message to log</param>
        public void Error(string message)
        {
            _internalLogger.Error(ApplyMessageFormat(message));
        }

        /// <summary>
        /// Logs an error message.
        /// </summary>
        /// <param name="message">message to log</param>
        /// <param name="context">The context add by context sensitive logging</param>
        public void Error(string message, string context)
        {
            _internalLogger.Error(ApplyMessageFormat(message, context));
        }

        /// <summary>
        /// Logs an fatal error message.
        /// </summary>
        /// <param name="message">message to log</param>
        public void Critical(string message)
        {
            _internalLogger.Critical(ApplyMessageFormat(message));
        }

        /// <summary>
        /// Logs an fatal error message.
        /// </summary>
        /// <param name="message">message to log</param>
        /// <param name="context">The context add by context sensitive logging</param>
        public void Critical(string message, string context)
        {
            _internalLogger.Critical(ApplyMessageFormat(message, context));
        }
        #endregion

        #region Your implementations

        /// <summary>
        /// Determins whether the trace session is verbose.
        /// Useful tracing efficientes if you want to avoid lenghty string concatinations with expensive calls like
        /// ToString(), millisecs for a ToString() could be pruned in such a way.
        /// </summary>
        /// <param name="level">The level that sould be checked if it is enabled.</param>
        /// <returns>true when sessions wants to log, false otherwise.</returns>
        public bool ShouldTrace(LoggingLevel level)
        {
            ProviderLevel traceerLevel = GetProviderLevel(level);
            
            return _internalLogger.ShouldTrace(traceerLevel);
        }

        private ProviderLevel GetProviderLevel(LoggingLevel level)
        {
            ProviderLevel traceerLevel;
            switch (level)
            {
                case LoggingLevel.None:
                    traceerLevel = ProviderLevel.None;
                    break;
                case LoggingLevel.Critical:
                    traceerLevel = ProviderLevel.Critical;
                    break;
                case LoggingLevel.Error:
                    traceerLevel = ProviderLevel.Error;
                    break;
                case LoggingLevel.Warning:
                    traceerLevel = ProviderLevel.Warning;
                    break;
                case LoggingLevel.Information:
                    traceerLevel = ProviderLevel.Information;
                    break;
                case LoggingLevel.Verbose:
                    traceerLevel = ProviderLevel.Verbose;
                    break;
                case LoggingLevel.LogAlways:
                    traceerLevel = ProviderLevel.LogAlways;
                    break;
                default:
                    throw new ArgumentOutOfRangeException("level");
            }
            
            return traceerLevel;
        }

        #endregion

        #region Private Methods

        private string ApplyMessageFormat(string message)
        {
            // The message format is "<instanceID> <area>.<subArea> <message>".
            return _instanceID + " " + _areaSubAreaCombined + " " + message;
        }

        private string ApplyMessageFormat(string message, string context)
        {
            // The context is appended to the sub-area, e.g. "12345678 A.B.ctx text".
            return _instanceID + " " + _areaSubAreaCombined + "." + context + " " + message;
        }

        private void CreateInternalLogger(string providerID)
        {
            _internalLogger            = WindowsEventTracing.Instance;
            // The logger is a shared singleton, so setting a provider ID here changes the
            // destination for every logger instance. An empty ID leaves the current provider
            // unchanged.
            _internalLogger.ProviderID = providerID;

            if (_callingAssemblyInfo != null)
            {
                LogCallingComponentInfo();
            }
            else
            {
                // Probably unhandled exception occured
                string assemblyInfo = _instanceID + "# Component Dummy" + _instanceID + ".dll v1.0.0.0";

                _internalLogger.LogComponent(assemblyInfo);
            }
        }

        private void LogCallingComponentInfo()
        {
            string assemblyInfo = _callingAssemblyInfo.GetAssemblyInfoString();

            if (String.IsNullOrEmpty(assemblyInfo))
            {
                // Probably unhandled exception occured
                assemblyInfo = "Dummy_xx_" + _instanceID + ".dll v1.0.0.0";
            }

            string callingComponentInfo = _instanceID + "# Component " + assemblyInfo;

            _internalLogger.LogComponent(callingComponentInfo);
        }

        private void CreateID()
        {
            string fullDateTimeTicksString = Convert.ToString(DateTime.Now.Ticks);

            // The last 8 digits of the tick count are used; two loggers created within the same
            // tick get the same ID.
            _instanceID = fullDateTimeTicksString.Substring(fullDateTimeTicksString.Length - 8);
        }
        #endregion
    }
}
