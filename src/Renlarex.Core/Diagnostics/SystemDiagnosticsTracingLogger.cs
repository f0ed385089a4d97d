/*
 * Implements ILogger by passing each message, prefixed with its area and subarea, to the static
 * SystemDiagnosticsTracing method of the matching severity. Each level has one overload without a
 * context and one with it, and they differ only in the prefix that ApplyMessageFormat builds.
 * ShouldTrace maps the LoggingLevel to a TraceEventType before asking SystemDiagnosticsTracing
 * whether that level is enabled. When an assembly info object is given, both constructors trace
 * its info string at verbose level.
 */
using System;
using System.Diagnostics;
using Renlarex.Core.Logging;

namespace Renlarex.Core.Diagnostics
{
    public class SystemDiagnosticsTracingLogger : ILogger
    {
        /// <summary>
        /// This constructor sets no area or subarea, so the combined prefix stays null. String
        /// concatenation treats the null as empty text, so a message "Ready" is traced as " Ready".
        /// </summary>
        internal SystemDiagnosticsTracingLogger(LogAssemblyInfo callingAssemblyInfo)
        {
            if (callingAssemblyInfo != null)
                SystemDiagnosticsTracing.TraceVerbose(callingAssemblyInfo.GetAssemblyInfoString());
        }

        internal SystemDiagnosticsTracingLogger(LogAssemblyInfo callingAssemblyInfo, string area, string subArea)
        {
            _area = area;
            _subArea = subArea;
            // The prefix is built once here; area "Sales" and subarea "Export" give
            // "Sales.Export".
            _areaSubAreaCombined = string.Format("{0}.{1}", _area, _subArea);
            if (callingAssemblyInfo != null)
                SystemDiagnosticsTracing.TraceVerbose(callingAssemblyInfo.GetAssemblyInfoString());
        }

        #region ILogger Members

        #region Methods

        public void Verbose(string message)
        {
            SystemDiagnosticsTracing.TraceVerbose(ApplyMessageFormat(message));
        }


        public void Verbose(string message, string context)
        {
            SystemDiagnosticsTracing.TraceVerbose(ApplyMessageFormat(message, context));
        }

        public void Information(string message)
        {
            SystemDiagnosticsTracing.TraceInformation(ApplyMessageFormat(message));
        }

        public void Information(string message, string context)
        {
            SystemDiagnosticsTracing.TraceInformation(ApplyMessageFormat(message, context));
        }
        
        public void Warning(string message)
        {
            SystemDiagnosticsTracing.TraceWarning(ApplyMessageFormat(message));
        }

        public void Warning(string message, string context)
        {
            SystemDiagnosticsTracing.TraceWarning(ApplyMessageFormat(message, context));
        }

        public void Error(string message)
        {
            SystemDiagnosticsTracing.TraceError(ApplyMessageFormat(message));
        }

        public void Error(string message, string context)
        {
            SystemDiagnosticsTracing.TraceError(ApplyMessageFormat(message, context));
        }

        public void Critical(string message)
        {
            SystemDiagnosticsTracing.TraceCritical(ApplyMessageFormat(message));
        }

        public void Critical(string message, string context)
        {
            SystemDiagnosticsTracing.TraceCritical(ApplyMessageFormat(message, context));
        }

        public bool ShouldTrace(LoggingLevel level)
        {
            return SystemDiagnosticsTracing.ShouldTrace(GetSourceLevel(level));
        }

        #endregion

        #endregion


        #region Private Methods

        private string ApplyMessageFormat(string message)
        {
            // With the prefix "Sales.Export", the message "Loaded" becomes "Sales.Export Loaded".
            return _areaSubAreaCombined+" " + message;
        }

        private string ApplyMessageFormat(string message, string context)
        {
            // The context is appended as a third segment, so context "Run" gives "Sales.Export.Run
            // Loaded".
            return _areaSubAreaCombined + "." + context+" " + message;
        }


        /// <summary>
        /// None is checked as Critical and LogAlways as Verbose; any other undefined value throws
        /// ArgumentOutOfRangeException.
        /// </summary>
        private TraceEventType GetSourceLevel(LoggingLevel level)
        {
            switch (level)
            {
                case LoggingLevel.None:
                    return TraceEventType.Critical;
                case LoggingLevel.Critical:
                    return TraceEventType.Critical;
                case LoggingLevel.Error:
                    return TraceEventType.Error;
                case LoggingLevel.Warning:
                    return TraceEventType.Warning;
                case LoggingLevel.Information:
                    return TraceEventType.Information;
                case LoggingLevel.Verbose:
                    return TraceEventType.Verbose;
                case LoggingLevel.LogAlways:
                    return TraceEventType.Verbose;
                default:
                    throw (new ArgumentOutOfRangeException("level"));
            }
        }

        #endregion

        private readonly string _area;
        private readonly string _subArea;
        private readonly string _areaSubAreaCombined;
    }
}
