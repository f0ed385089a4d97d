/*
 * Extends ILogger with level-named helpers, timing helpers and two decorating wrappers. Most Log*
 * helpers ask ShouldTrace for their level first and only then format the string or invoke the
 * message delegate; the LogExtVerbose family also needs LocalConfigSettings.ExtendedVerbose.
 * Log(level, message) dispatches a runtime level to those helpers, and the LogTime overloads emit
 * through it after funnelling into two core methods that measure elapsed time and let
 * GetLoggingLevel pick the level. InContext and the WithFuncCtx/WithCurPosCtx methods return
 * wrappers that add a dotted context or the caller's location to each message.
 */
using JetBrains.Annotations;
using Renlarex.Core.Diagnostics;
using System;
using System.Globalization;
using System.IO;
using System.Threading;

using System.Runtime.CompilerServices;
using System.Diagnostics;
using Renlarex.Core.Settings;

namespace Renlarex.Core.Logging
{
    public static class ILoggerExtension
    {
        /// <summary>
        /// Returns a wrapper that forwards every call to logger with context attached. A blank or
        /// whitespace-only context is rejected with ArgumentNullException, just like null. Wrappers
        /// nest: InContext("A").InContext("B").Verbose(m) reaches the inner wrapper as Verbose(m,
        /// "B"), which becomes context "A.B" on the original logger.
        /// </summary>
        public static ILogger InContext([NotNull]this ILogger logger, [NotNull]string context)
        {
            if (logger == null) throw new ArgumentNullException(nameof(logger));
            if (string.IsNullOrWhiteSpace(context)) throw new ArgumentNullException(nameof(context));

            return new LoggerInContext(logger, context);
        }

        /// <summary>
        /// The compiler fills member and file at the call site; line is passed as 0, which makes
        /// the wrapper leave out the line suffix. Example: called from Run in C:\src\Job.cs, a
        /// message "done" is written as "done", a new line, then "  =&gt; Run in Job.cs".
        /// </summary>
        public static ILogger WithFuncCtx([NotNull]this ILogger logger, [CallerMemberName] string member = null, [CallerFilePath] string file = null)
        {
            if (logger == null) throw new ArgumentNullException(nameof(logger));
            
            return new LoggerInFunctionContext(logger, null, member, file, 0);
        }

        /// <summary>
        /// A non-null customInfo is placed in parentheses after the member, giving "Run(id=5) in
        /// Job.cs"; null produces the same text as WithFuncCtx.
        /// </summary>
        public static ILogger WithFuncCtxAndInfo([NotNull]this ILogger logger, [CanBeNull]string customInfo, [CallerMemberName]string member = null, [CallerFilePath]string file = null)
        {
            if (logger == null) throw new ArgumentNullException(nameof(logger));

            return new LoggerInFunctionContext(logger, customInfo, member, file, 0);
        }

        public static ILogger WithCurPosCtx([NotNull]this ILogger logger, [CallerMemberName] string member = null, [CallerFilePath] string file = null, [CallerLineNumber] int line = 0)
        {
            if (logger == null) throw new ArgumentNullException(nameof(logger));
            
            return new LoggerInFunctionContext(logger, null, member, file, line);
        }

        public static ILogger WithCurPosCtxAndInfo([NotNull]this ILogger logger, [CanBeNull]string customInfo, [CallerMemberName]string member = null, [CallerFilePath]string file = null, [CallerLineNumber]int line = 0)
        {
            if (logger == null) throw new ArgumentNullException(nameof(logger));
            
            return new LoggerInFunctionContext(logger, customInfo, member, file, line);
        }

        public static ThresholdLogWrapper CreateThresholdLogWrapper([NotNull]this ILogger logger)
        {
            return new ThresholdLogWrapper(logger);
        }

        public static ThresholdLogWrapperFactory CreateThresholdLogWrapperFactory([NotNull]this ILogger logger)
        {
            return new ThresholdLogWrapperFactory(logger);
        }

        /// <summary>
        /// Routes a runtime level to the matching Log* helper, so every branch still goes through
        /// that helper's own level check. LogAlways shares the Verbose path, None writes nothing,
        /// and any value not listed in the switch throws ArgumentOutOfRangeException. The LogTime
        /// core methods rely on this to write at the level GetLoggingLevel chose.
        /// </summary>
        public static void Log([NotNull]this ILogger logger, LoggingLevel level, string message)
        {
            if (logger == null) throw new ArgumentNullException(nameof(logger));

            switch (level)
            {
                case LoggingLevel.Critical:
                    logger.LogCritical(message);
                    break;

                case LoggingLevel.Error:
                    // This resolves to the string LogError overload, which also appends a SOURCE
                    // stack frame.
                    logger.LogError(message);
                    break;

                case LoggingLevel.Warning:
                    logger.LogWarning(message);
                    break;

                case LoggingLevel.Information:
                    logger.LogInformation(message);
                    break;

                case LoggingLevel.LogAlways:
                case LoggingLevel.Verbose:
                    logger.LogVerbose(message);
                    break;

                case LoggingLevel.None:
                    break;

                default:
                    throw new ArgumentOutOfRangeException(nameof(level));
            }
        }

        /// <summary>
        /// ExtendedVerbose is evaluated first, so when that setting is off ShouldTrace is not
        /// called at all and nothing is written.
        /// </summary>
        public static void LogExtVerbose(this ILogger logger, string message)
        {
            if (LocalConfigSettings.ExtendedVerbose && logger.ShouldTrace(LoggingLevel.Verbose))
            {
                logger.Verbose(message);
            }
        }

        [StringFormatMethod("message")]
        public static void LogExtVerbose(this ILogger logger, string message, object arg0)
        {
            if (LocalConfigSettings.ExtendedVerbose && logger.ShouldTrace(LoggingLevel.Verbose))
            {
                logger.Verbose(string.Format(message, arg0));
            }
        }

        [StringFormatMethod("message")]
        public static void LogExtVerbose([NotNull]this ILogger logger, string message, params object[] args)
        {
            if (LocalConfigSettings.ExtendedVerbose && logger.ShouldTrace(LoggingLevel.Verbose))
            {
                logger.Verbose(string.Format(message, args));
            }
        }

        /// <summary>
        /// The delegate runs only after both checks pass, so costly message building is skipped
        /// whenever extended verbose output is off.
        /// </summary>
        public static void LogExtVerbose(this ILogger logger, Func<string> writeMessage)
        {
            if (LocalConfigSettings.ExtendedVerbose && logger.ShouldTrace(LoggingLevel.Verbose))
            {
                logger.Verbose(writeMessage());
            }
        }

        /// <summary>
        /// The ShouldTrace check keeps the call cheap when Verbose is disabled.
        /// </summary>
        public static void LogVerbose(this ILogger logger, string message)
        {
            if (logger.ShouldTrace(LoggingLevel.Verbose))
            {
                logger.Verbose(message);
            }
        }

        [StringFormatMethod("message")]
        public static void LogVerbose(this ILogger logger, string message, object arg0)
        {
            if (logger.ShouldTrace(LoggingLevel.Verbose))
            {
                logger.Verbose(string.Format(message, arg0));
            }
        }

        /// <summary>
        /// message always goes through string.Format here, so literal braces in it must be doubled
        /// as {{ and }}.
        /// </summary>
        [StringFormatMethod("message")]
        public static void LogVerbose(this ILogger logger, string message, params object[] args)
        {
            if (logger.ShouldTrace(LoggingLevel.Verbose))
            {
                logger.Verbose(string.Format(message, args));
            }
        }

        /// <summary>
        /// Does the same as LogVerbose(message, arg0); the Obsolete attribute turns each use into a
        /// compiler warning pointing there.
        /// </summary>
        [Obsolete("Normal LogVerbose Function has Format overload too")]
        [StringFormatMethod("message")]
        public static void LogVerboseFormat(this ILogger logger, string message, object arg0)
        {
            if (logger.ShouldTrace(LoggingLevel.Verbose))
            {
                logger.Verbose(string.Format(message, arg0));
            }
        }

        [Obsolete("Normal LogVerbose Function has Format overload too")]
        [StringFormatMethod("message")]
        public static void LogVerboseFormat(this ILogger logger, string message, params object[] args)
        {
            if (logger.ShouldTrace(LoggingLevel.Verbose))
            {
                logger.Verbose(string.Format(message, args));
            }
        }

        /// <summary>
        /// writeMessage is invoked only when Verbose is enabled, so callers can defer expensive
        /// string building to this point.
        /// </summary>
        public static void LogVerbose(this ILogger logger, Func<string> writeMessage)
        {
            if (logger.ShouldTrace(LoggingLevel.Verbose))
            {
                logger.Verbose(writeMessage());
            }
        }

        /// <summary>
        /// Passes context as a separate argument to Verbose; a wrapper from InContext issues the
        /// same two-argument call using its stored context.
        /// </summary>
        [Obsolete("Use InContext(context).LogVerbose")]
        public static void LogVerbose(this ILogger logger, Func<string> writeMessage, string context)
        {
            if (logger.ShouldTrace(LoggingLevel.Verbose))
            {
                logger.Verbose(writeMessage(), context);
            }
        }

        /// <summary>
        /// Same gating pattern as LogVerbose, at the Information level.
        /// </summary>
        public static void LogInformation(this ILogger logger, string message)
        {
            if (logger.ShouldTrace(LoggingLevel.Information))
            {
                logger.Information(message);
            }
        }

        [StringFormatMethod("message")]
        public static void LogInformation(this ILogger logger, string message, object arg0)
        {
            if (logger.ShouldTrace(LoggingLevel.Information))
            {
                logger.Information(string.Format(message, arg0));
            }
        }

        [StringFormatMethod("message")]
        public static void LogInformation(this ILogger logger, string message, params object[] args)
        {
            logger.Information(string.Format(message, args));
        }

        [Obsolete("Normal LogInformation Function has Format overload too")]
        [StringFormatMethod("message")]
        public static void LogInformationFormat(this ILogger logger, string message, object arg0)
        {
            if (logger.ShouldTrace(LoggingLevel.Information))
            {
                logger.Information(string.Format(message, arg0));
            }
        }

        [Obsolete("Normal LogInformation Function has Format overload too")]
        [StringFormatMethod("message")]
        public static void LogInformationFormat(this ILogger logger, string message, params object[] args)
        {
            logger.Information(string.Format(message, args));
        }

        /// <summary>
        /// The delegate is evaluated only if Information is enabled.
        /// </summary>
        public static void LogInformation(this ILogger logger, Func<string> writeMessage)
        {
            if (logger.ShouldTrace(LoggingLevel.Information))
            {
                logger.Information(writeMessage());
            }
        }

        [Obsolete("Use InContext(context).LogVerbose")]
        public static void LogInformation(this ILogger logger, Func<string> writeMessage, string context)
        {
            if (logger.ShouldTrace(LoggingLevel.Information))
            {
                logger.Information(writeMessage(), context);
            }
        }

        /// <summary>
        /// Same gating pattern as the other levels, checked against Warning.
        /// </summary>
        public static void LogWarning(this ILogger logger, string message)
        {
            if (logger.ShouldTrace(LoggingLevel.Warning))
            {
                logger.Warning(message);
            }
        }

        [StringFormatMethod("message")]
        public static void LogWarning(this ILogger logger, string message, object arg0)
        {
            if (logger.ShouldTrace(LoggingLevel.Warning))
            {
                logger.Warning(string.Format(message, arg0));
            }
        }

        [StringFormatMethod("message")]
        public static void LogWarning(this ILogger logger, string message, params object[] args)
        {
            if (logger.ShouldTrace(LoggingLevel.Warning))
            {
                logger.Warning(string.Format(message, args));
            }
        }

        [Obsolete("Normal LogWarning Function has Format overload too")]
        [StringFormatMethod("message")]
        public static void LogWarningFormat(this ILogger logger, string message, object arg0)
        {
            if (logger.ShouldTrace(LoggingLevel.Warning))
            {
                logger.Warning(string.Format(message, arg0));
            }
        }

        [Obsolete("Normal LogWarning Function has Format overload too")]
        [StringFormatMethod("message")]
        public static void LogWarningFormat(this ILogger logger, string message, params object[] args)
        {
            if (logger.ShouldTrace(LoggingLevel.Warning))
            {
                logger.Warning(string.Format(message, args));
            }
        }

        /// <summary>
        /// writeMessage is invoked only when Warning is enabled.
        /// </summary>
        public static void LogWarning(this ILogger logger, Func<string> writeMessage)
        {
            if (logger.ShouldTrace(LoggingLevel.Warning))
            {
                logger.Warning(writeMessage());
            }
        }

        [Obsolete("Use InContext(context).LogWarning")]
        public static void LogWarning(this ILogger logger, Func<string> writeMessage, string context)
        {
            if (logger.ShouldTrace(LoggingLevel.Warning))
            {
                logger.Warning(writeMessage(), context);
            }
        }

        /// <summary>
        /// NoInlining keeps this method as its own stack frame, so the fixed frame index below
        /// counts from a stable starting point.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void LogError(this ILogger logger, string message)
        {
            if (logger.ShouldTrace(LoggingLevel.Error))
            {
                // In the trace built here, frame 0 is this method, frame 1 its caller and frame 2
                // the caller's caller; the true flag requests file and line details where symbols
                // exist.
                var frame = new StackTrace(0, true).GetFrame(2);

                // If the stack is shallower than three frames, GetFrame returns null and the text
                // after "SOURCE: " stays empty.
                logger.Error(message + Environment.NewLine + "SOURCE: " + frame);
            }
        }

        /// <summary>
        /// Unlike the string overload, this one appends no SOURCE frame; the delegate runs only
        /// when Error is enabled.
        /// </summary>
        public static void LogError(this ILogger logger, Func<string> writeMessage)
        {
            if (logger.ShouldTrace(LoggingLevel.Error))
            {
                logger.Error(writeMessage());
            }
        }

        [Obsolete("Use InContext(context).LogError")]
        public static void LogError(this ILogger logger, Func<string> writeMessage, string context)
        {
            if (logger.ShouldTrace(LoggingLevel.Error))
            {
                logger.Error(writeMessage(), context);
            }
        }

        /// <summary>
        /// The single-argument format overload writes the formatted text without a SOURCE frame.
        /// </summary>
        [StringFormatMethod("message")]
        public static void LogError(this ILogger logger, string message, object arg0)
        {
            if (logger.ShouldTrace(LoggingLevel.Error))
            {
                logger.Error(string.Format(message, arg0));
            }
        }

        /// <summary>
        /// NoInlining keeps this method on the stack so frame 2 below is counted from here, as in
        /// the string overload.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        [StringFormatMethod("message")]
        public static void LogError(this ILogger logger, string message, params object[] args)
        {
            if (logger.ShouldTrace(LoggingLevel.Error))
            {
                var frame = new StackTrace(0, true).GetFrame(2);

                logger.Error(string.Format(message, args) + Environment.NewLine + "SOURCE: " + frame);
            }
        }

        [Obsolete("Normal LogError Function has Format overload too")]
        [StringFormatMethod("message")]
        public static void LogErrorFormat(this ILogger logger, string message, object arg0)
        {
            if (logger.ShouldTrace(LoggingLevel.Error))
            {
                logger.Error(string.Format(message, arg0));
            }
        }

        /// <summary>
        /// Same frame capture as LogError(message, args); NoInlining keeps the index counted from
        /// this method.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        [Obsolete("Normal LogError Function has Format overload too")]
        [StringFormatMethod("message")]
        public static void LogErrorFormat(this ILogger logger, string message, params object[] args)
        {
            if (logger.ShouldTrace(LoggingLevel.Error))
            {
                var frame = new StackTrace(0, true).GetFrame(2);

                logger.Error(string.Format(message, args) + Environment.NewLine + "SOURCE: " + frame);
            }
        }

        /// <summary>
        /// A null exception is ignored. The caller's member, file and line are handed on
        /// explicitly, because leaving them to WithCurPosCtx's own defaults would record this
        /// method instead of the real caller. The message body comes from BuildExceptionMessage.
        /// </summary>
        public static void LogError(this ILogger logger, Exception ex, [CallerMemberName] string memberName = "", [CallerFilePath] string sourceFilePath = "", [CallerLineNumber] int sourceLineNumber = 0)
        {
            if (ex == null) return;

            if (logger.ShouldTrace(LoggingLevel.Error))
            {
                logger.WithCurPosCtx(memberName, sourceFilePath, sourceLineNumber).Error(BuildExceptionMessage(ex));
            }
        }

        /// <summary>
        /// Same gating pattern, checked against Critical.
        /// </summary>
        public static void LogCritical(this ILogger logger, string message)
        {
            if (logger.ShouldTrace(LoggingLevel.Critical))
            {
                logger.Critical(message);
            }
        }

        public static void LogCritical(this ILogger logger, Func<string> writeMessage)
        {
            if (logger.ShouldTrace(LoggingLevel.Critical))
            {
                logger.Critical(writeMessage());
            }
        }

        [Obsolete("Use InContext(context).LogCritical")]
        public static void LogCritical(this ILogger logger, Func<string> writeMessage, string context)
        {
            if (logger.ShouldTrace(LoggingLevel.Critical))
            {
                logger.Critical(writeMessage(), context);
            }
        }

        [StringFormatMethod("message")]
        public static void LogCritical(this ILogger logger, string message, object arg0)
        {
            if (logger.ShouldTrace(LoggingLevel.Critical))
            {
                logger.Critical(string.Format(message, arg0));
            }
        }

        /// <summary>
        /// Formats with the invariant culture, whereas the other format overloads use the current
        /// culture, so numbers and dates here do not follow locale settings.
        /// </summary>
        [StringFormatMethod("message")]
        public static void LogCritical(this ILogger logger, string message, params object[] args)
        {
            if (logger.ShouldTrace(LoggingLevel.Critical))
            {
                logger.Critical(string.Format(CultureInfo.InvariantCulture, message, args));
            }
        }

        [Obsolete("Normal LogCritical Function has Format overload too")]
        [StringFormatMethod("message")]
        public static void LogCriticalFormat(this ILogger logger, string message, object arg0)
        {
            if (logger.ShouldTrace(LoggingLevel.Critical))
            {
                logger.Critical(string.Format(message, arg0));
            }
        }

        [Obsolete("Normal LogCritical Function has Format overload too")]
        [StringFormatMethod("message")]
        public static void LogCriticalFormat(this ILogger logger, string message, params object[] args)
        {
            if (logger.ShouldTrace(LoggingLevel.Critical))
            {
                logger.Critical(string.Format(CultureInfo.InvariantCulture, message, args));
            }
        }

        /// <summary>
        /// Mirrors LogError(Exception): null is ignored, the caller's location is forwarded
        /// explicitly and the text comes from BuildExceptionMessage, written at Critical.
        /// </summary>
        public static void LogCritical(this ILogger logger, Exception ex, [CallerMemberName] string memberName = "", [CallerFilePath] string sourceFilePath = "", [CallerLineNumber] int sourceLineNumber = 0)
        {
            if (ex == null) return;

            if (logger.ShouldTrace(LoggingLevel.Critical))
            {
                logger.WithCurPosCtx(memberName, sourceFilePath, sourceLineNumber).Critical(BuildExceptionMessage(ex));
            }
        }

        /// <summary>
        /// start must be a HighResolutionTimer.Now() reading, since elapsed time is Now() minus
        /// start. An InfiniteTimeSpan threshold switches that threshold off, and the (string)null
        /// cast selects the string-info chain rather than the delegate one.
        /// </summary>
        public static void LogTime([NotNull] this ILogger logger, string measurement, long start)
        {
            logger.LogTime(measurement, start, (string)null, null, Timeout.InfiniteTimeSpan, Timeout.InfiniteTimeSpan);
        }

        /// <summary>
        /// Only the warning threshold is set; the call is forwarded with the information threshold
        /// disabled.
        /// </summary>
        public static void LogTime([NotNull] this ILogger logger, string measurement, long start, TimeSpan asWarningAfter)
        {
            logger.LogTime(measurement, start, asWarningAfter, Timeout.InfiniteTimeSpan);
        }

        public static void LogTime([NotNull] this ILogger logger, string measurement, long start, TimeSpan asWarningAfter, TimeSpan asInformationAfter)
        {
            logger.LogTime(measurement, start, (string)null, null, asWarningAfter, asInformationAfter);
        }

        /// <summary>
        /// Goes straight to the full string core with no info and no correlation id.
        /// </summary>
        public static void LogTime([NotNull] this ILogger logger, string measurement, long start, TimeSpan asWarningAfter, TimeSpan asInformationAfter, TimeSpan ignoreBefore)
        {
            logger.LogTime(measurement, start, (string)null, null, asWarningAfter, asInformationAfter, ignoreBefore);
        }

        /// <summary>
        /// The delegate overloads form a parallel chain that ends in the Func core method, so
        /// getInfo stays unevaluated until the level is known.
        /// </summary>
        public static void LogTime([NotNull] this ILogger logger, string measurement, long start, [NotNull] Func<string> getInfo)
        {
            logger.LogTime(measurement, start, getInfo, null, Timeout.InfiniteTimeSpan, Timeout.InfiniteTimeSpan);
        }

        public static void LogTime([NotNull] this ILogger logger, string measurement, long start, [NotNull] Func<string> getInfo, TimeSpan asWarningAfter)
        {
            logger.LogTime(measurement, start, getInfo, asWarningAfter, Timeout.InfiniteTimeSpan);
        }

        public static void LogTime([NotNull] this ILogger logger, string measurement, long start, [NotNull] Func<string> getInfo, TimeSpan asWarningAfter, TimeSpan asInformationAfter)
        {
            logger.LogTime(measurement, start, getInfo, null, asWarningAfter, asInformationAfter);
        }

        public static void LogTime([NotNull] this ILogger logger, string measurement, long start, [NotNull] Func<string> getInfo, TimeSpan asWarningAfter, TimeSpan asInformationAfter, TimeSpan ignoreBefore)
        {
            logger.LogTime(measurement, start, getInfo, null, asWarningAfter, asInformationAfter, ignoreBefore);
        }

        public static void LogTime([NotNull] this ILogger logger, string measurement, long start, string info)
        {
            logger.LogTime(measurement, start, info, null, Timeout.InfiniteTimeSpan, Timeout.InfiniteTimeSpan);
        }

        public static void LogTime([NotNull] this ILogger logger, string measurement, long start, string info, TimeSpan asWarningAfter)
        {
            logger.LogTime(measurement, start, info, asWarningAfter, Timeout.InfiniteTimeSpan);
        }

        public static void LogTime([NotNull] this ILogger logger, string measurement, long start, string info, TimeSpan asWarningAfter, TimeSpan asInformationAfter)
        {
            logger.LogTime(measurement, start, info, null, asWarningAfter, asInformationAfter);
        }

        public static void LogTime([NotNull] this ILogger logger, string measurement, long start, string info, TimeSpan asWarningAfter, TimeSpan asInformationAfter, TimeSpan ignoreBefore)
        {
            logger.LogTime(measurement, start, info, null, asWarningAfter, asInformationAfter, ignoreBefore);
        }

        public static void LogTime([NotNull] this ILogger logger, string measurement, long start, [NotNull] Func<string> getInfo, string correlationId)
        {
            logger.LogTime(measurement, start, getInfo, correlationId, Timeout.InfiniteTimeSpan, Timeout.InfiniteTimeSpan);
        }

        public static void LogTime([NotNull] this ILogger logger, string measurement, long start, [NotNull] Func<string> getInfo, string correlationId, TimeSpan asWarningAfter)
        {
            logger.LogTime(measurement, start, getInfo, correlationId, asWarningAfter, Timeout.InfiniteTimeSpan);
        }

        /// <summary>
        /// An ignoreBefore of zero ticks means no measurement is dropped as too short.
        /// </summary>
        public static void LogTime([NotNull] this ILogger logger, string measurement, long start, [NotNull] Func<string> getInfo, string correlationId, TimeSpan asWarningAfter, TimeSpan asInformationAfter)
        {
            logger.LogTime(measurement, start, getInfo, correlationId, asWarningAfter, asInformationAfter, TimeSpan.FromTicks(0));
        }

        /// <summary>
        /// The level is chosen before anything else, and getInfo is invoked only if that level
        /// passes ShouldTrace. A non-blank correlationId is appended as " CID=&lt;id&gt;" and the
        /// combined text is passed to FormatToken with '"' and '\''. The result goes through
        /// Log(level, message), so None writes nothing.
        /// </summary>
        public static void LogTime([NotNull] this ILogger logger, string measurement, long start, [NotNull] Func<string> getInfo, string correlationId, TimeSpan asWarningAfter, TimeSpan asInformationAfter, TimeSpan ignoreBefore)
        {
            long microseconds;
            // microseconds is set by GetLoggingLevel on every path, so it is ready for the message
            // line.
            LoggingLevel loggingLevel = GetLoggingLevel(start, asWarningAfter, asInformationAfter, ignoreBefore, out microseconds);
            if (logger.ShouldTrace(loggingLevel))
            {
                var info = getInfo();
                if (!string.IsNullOrWhiteSpace(correlationId))
                {
                    info = LogMessageBuilder.FormatToken(info + " CID=" + correlationId, '"', '\'');
                }
                logger.Log(loggingLevel, LogMessageBuilder.FormatTimeLogMessage(measurement, microseconds, info));
            }
        }

        public static void LogTime([NotNull] this ILogger logger, string measurement, long start, string info, string correlationId)
        {
            logger.LogTime(measurement, start, info, correlationId, Timeout.InfiniteTimeSpan, Timeout.InfiniteTimeSpan);
        }

        public static void LogTime([NotNull] this ILogger logger, string measurement, long start, string info, string correlationId, TimeSpan asWarningAfter)
        {
            logger.LogTime(measurement, start, info, correlationId, asWarningAfter, Timeout.InfiniteTimeSpan);
        }

        /// <summary>
        /// Fills in a zero ignoreBefore so every measurement is at least considered for logging.
        /// </summary>
        public static void LogTime([NotNull] this ILogger logger, string measurement, long start, string info, string correlationId, TimeSpan asWarningAfter, TimeSpan asInformationAfter)
        {
            logger.LogTime(measurement, start, info, correlationId, asWarningAfter, asInformationAfter, TimeSpan.FromTicks(0));
        }

        /// <summary>
        /// Same steps as the delegate core, except info is a ready-made string that may be null.
        /// </summary>
        public static void LogTime([NotNull] this ILogger logger, string measurement, long start, string info, string correlationId, TimeSpan asWarningAfter, TimeSpan asInformationAfter, TimeSpan ignoreBefore)
        {
            long microseconds;
            LoggingLevel loggingLevel = GetLoggingLevel(start, asWarningAfter, asInformationAfter, ignoreBefore, out microseconds);
            if (logger.ShouldTrace(loggingLevel))
            {
                if (!string.IsNullOrWhiteSpace(correlationId))
                {
                    info = LogMessageBuilder.FormatToken(info + " CID=" + correlationId, '"', '\'');
                }
                logger.Log(loggingLevel, LogMessageBuilder.FormatTimeLogMessage(measurement, microseconds, info));
            }
        }

        /// <summary>
        /// Computes elapsed microseconds and converts them to milliseconds for comparison. Checks
        /// run in order: too short, then Warning, then Information from either the per-call or the
        /// configured threshold, otherwise Verbose. Example: warning 500 ms, information 100 ms,
        /// ignoreBefore 0, and 250000 µs is 250 ms, below 500 but at least 100, so Information.
        /// With ignoreBefore 10 ms, a 4 ms run gives None, or Verbose when ExtendedVerbose is on.
        /// </summary>
        private static LoggingLevel GetLoggingLevel(long start, TimeSpan asWarningAfter, TimeSpan asInformationAfter, TimeSpan ignoreBefore, out long microseconds)
        {
            microseconds = HighResolutionTimer.GetMicroseconds(HighResolutionTimer.Now() - start);
            double logDurationInMilliseconds = (double)microseconds / 1000d;
            if (logDurationInMilliseconds < ignoreBefore.TotalMilliseconds)
            {
                return LocalConfigSettings.ExtendedVerbose ? LoggingLevel.Verbose : LoggingLevel.None;
            }

            // Warning takes precedence over any information threshold, and a threshold equal to
            // InfiniteTimeSpan is skipped instead of compared.
            if (asWarningAfter != Timeout.InfiniteTimeSpan && logDurationInMilliseconds >= asWarningAfter.TotalMilliseconds)
            {
                return LoggingLevel.Warning;
            }

            // The configured LocalConfigSettings.LogTimeAsInformationAfter acts as a global
            // information threshold alongside the per-call one; either being reached is enough.
            if ((asInformationAfter != Timeout.InfiniteTimeSpan && logDurationInMilliseconds >= asInformationAfter.TotalMilliseconds) ||
                (LocalConfigSettings.LogTimeAsInformationAfter != Timeout.InfiniteTimeSpan && logDurationInMilliseconds >= LocalConfigSettings.LogTimeAsInformationAfter.TotalMilliseconds))
            {
                return LoggingLevel.Information;
            }

            return LoggingLevel.Verbose;
        }

        /// <summary>
        /// Decorator that pins one context string. Single-argument calls pass the stored context;
        /// two-argument calls join stored and given context with a dot, so "Db" plus "Query"
        /// becomes "Db.Query". ShouldTrace is delegated unchanged, so filtering stays that of the
        /// wrapped logger.
        /// </summary>
        private class LoggerInContext : ILogger
        {
            private readonly ILogger _logger;
            private readonly string _context;

            public LoggerInContext(ILogger logger, string context)
            {
                _logger = logger;
                _context = context;
            }

            public void Verbose(string message)
            {
                _logger.Verbose(message, _context);
            }

            public void Verbose(string message, string context)
            {
                _logger.Verbose(message, GetContext(context));
            }

            public void Information(string message)
            {
                _logger.Information(message, _context);
            }

            public void Information(string message, string context)
            {
                _logger.Information(message, GetContext(context));
            }

            public void Warning(string message)
            {
                _logger.Warning(message, _context);
            }

            public void Warning(string message, string context)
            {
                _logger.Warning(message, GetContext(context));
            }

            public void Error(string message)
            {
                _logger.Error(message, _context);
            }

            public void Error(string message, string context)
            {
                _logger.Error(message, GetContext(context));
            }

            public void Critical(string message)
            {
                _logger.Critical(message, _context);
            }

            public void Critical(string message, string context)
            {
                _logger.Critical(message, GetContext(context));
            }

            public bool ShouldTrace(LoggingLevel level)
            {
                return _logger.ShouldTrace(level);
            }

            /// <summary>
            /// A null subContext leaves a trailing dot, as in "Db.", because string concatenation
            /// treats null as empty.
            /// </summary>
            private string GetContext(string subContext)
            {
                return _context + "." + subContext;
            }
        }

        /// <summary>
        /// Decorator that appends a fixed caller description to every message. The description is
        /// built once in the constructor, and a context argument, if given, is forwarded untouched,
        /// so it combines with an InContext wrapper.
        /// </summary>
        private class LoggerInFunctionContext : ILogger
        {
            [NotNull]
            private readonly ILogger _logger;
            [NotNull]
            private readonly string _functionInfo;

            public LoggerInFunctionContext([NotNull]ILogger logger, [CanBeNull]string customLoggingInfo, [CanBeNull]string member, [CanBeNull]string file, int line)
            {
                if(logger == null) throw new ArgumentNullException(nameof(logger));

                _logger = logger;
                // The placeholder covers callers that pass null explicitly instead of letting the
                // compiler supply the member name.
                member = member ?? "<unknownMember>";
                // Keeps only the file name, so "C:\src\Job.cs" becomes "Job.cs"; a null path
                // yields "<unknownFile>".
                var shortFileName = GetShortFileName(file) ?? "<unknownFile>";

                if(customLoggingInfo != null)
                {
                    if(line == 0)
                    {
                        _functionInfo = member + "(" + customLoggingInfo + ") in " + shortFileName;
                    }
                    else
                    {
                        _functionInfo = member + "(" + customLoggingInfo + ") in " + shortFileName + "(line " + line + ")";
                    }
                }
                else
                {
                    if (line == 0)
                    {
                        _functionInfo = member + " in " + shortFileName;
                    }
                    else
                    {
                        _functionInfo = member + " in " + shortFileName + "(line " + line + ")";
                    }
                }
            }

            public void Verbose(string message)
            {
                _logger.Verbose(BuildMessage(message));
            }

            public void Verbose(string message, string context)
            {
                _logger.Verbose(BuildMessage(message), context);
            }

            public void Information(string message)
            {
                _logger.Information(BuildMessage(message));
            }

            public void Information(string message, string context)
            {
                _logger.Information(BuildMessage(message), context);
            }

            public void Warning(string message)
            {
                _logger.Warning(BuildMessage(message));
            }

            public void Warning(string message, string context)
            {
                _logger.Warning(BuildMessage(message), context);
            }

            public void Error(string message)
            {
                _logger.Error(BuildMessage(message));
            }

            public void Error(string message, string context)
            {
                _logger.Error(BuildMessage(message), context);
            }

            public void Critical(string message)
            {
                _logger.Critical(BuildMessage(message));
            }

            public void Critical(string message, string context)
            {
                _logger.Critical(BuildMessage(message), context);
            }

            public bool ShouldTrace(LoggingLevel level)
            {
                return _logger.ShouldTrace(level);
            }

            /// <summary>
            /// A null or empty message yields only "=&gt; Run in Job.cs"; otherwise the location
            /// follows the message on a new line, indented by two spaces.
            /// </summary>
            private string BuildMessage(string message)
            {
                if (string.IsNullOrEmpty(message))
                {
                    return "=> " + _functionInfo;
                }
                else
                {
                    return message + Environment.NewLine + "  => " + _functionInfo;
                }
            }

            /// <summary>
            /// Returns null for a null path so the constructor can substitute its placeholder. If
            /// Path.GetFileName throws, the exception text in triple quotes stands in for the file
            /// name, so building the wrapper does not fail.
            /// </summary>
            private static string GetShortFileName(string file)
            {
                try
                {
                    return (file == null) ? null : Path.GetFileName(file);
                }
                catch (Exception ex)
                {
                    return string.Format("\"\"\"Failed to get short filename from '{0}': {1}\"\"\"", file, ex);
                }
            }
        }

        /// <summary>
        /// ex.ToString() supplies the exception text with its own stack trace. With ExtendedVerbose
        /// on, the current call stack is appended as well; StackTrace(1) skips this method's own
        /// frame, and NoInlining keeps that frame present so the skip count stays right.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static string BuildExceptionMessage(Exception ex)
        {
            string message = ex.ToString();
            if (LocalConfigSettings.ExtendedVerbose)
            {
                message += Environment.NewLine + "========== Current CallStack ==========" + Environment.NewLine + new StackTrace(1);
            }
            return message;
        }
    }
}
