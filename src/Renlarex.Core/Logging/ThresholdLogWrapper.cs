/*
 * Wraps an ILogger so that warnings are counted and only some of them are passed on, while every
 * other level is forwarded unchanged. The factory hands out one wrapper per key. Each wrapper is
 * created through the inner logger's CreateThresholdLogWrapper, given the factory's thresholds as
 * they stand at that moment, and then cached. Each wrapper keeps its own warning counter under a
 * private lock. HandleWarningThreshold increments the counter and uses WarningThreshold and
 * RecurringWarningThreshold to decide whether this warning passes. It appends the running count,
 * tagged with the key, to each message that does pass.
 */
using System;
using System.Collections.Concurrent;
using JetBrains.Annotations;

namespace Renlarex.Core.Logging
{
    public class ThresholdLogWrapperFactory
    {
        private readonly ILogger _logger;
        /// <summary>
        /// Keyed cache. GetOrAdd may run the creation lambda more than once under contention, but
        /// only one wrapper per key is kept and returned.
        /// </summary>
        private readonly ConcurrentDictionary<string, ThresholdLogWrapper> _loggers = new ConcurrentDictionary<string, ThresholdLogWrapper>();

        internal ThresholdLogWrapperFactory([NotNull] ILogger logger)
        {
            if (logger == null)
            {
                throw new ArgumentNullException("logger");
            }


            _logger = logger;
        }

        /// <summary>
        /// Both default to 0 here, unlike a bare wrapper, whose WarningThreshold starts at -1. With
        /// 0 and 0, a created wrapper passes every warning.
        /// </summary>
        public int WarningThreshold { get; set; }
        public int RecurringWarningThreshold { get; set; }

        public ThresholdLogWrapperFactory WithWarningThreshold(int warningThreshold)
        {
            WarningThreshold = warningThreshold;
            return this;
        }

        public ThresholdLogWrapperFactory WithWarningThreshold(int warningThreshold, int recurringWarningThreshold)
        {
            WarningThreshold = warningThreshold;
            RecurringWarningThreshold = recurringWarningThreshold;
            return this;
        }

        public ThresholdLogWrapperFactory WithRecurringWarningThreshold(int recurringWarningThreshold)
        {
            RecurringWarningThreshold = recurringWarningThreshold;
            return this;
        }

        public ThresholdLogWrapper GetThresholdLogWrapper(string key)
        {
            // Thresholds are copied when a key is first requested, so later changes to this
            // factory do not reach wrappers that are already cached.
            return _loggers.GetOrAdd(key, k => _logger.CreateThresholdLogWrapper().WithWarningThreshold(WarningThreshold, RecurringWarningThreshold).WithCustomLoggerInfo(k));
        }
    }
    public class ThresholdLogWrapper : ILogger
    {
        private readonly ILogger _logger;
        private readonly object _lockObj = new object();

        internal ThresholdLogWrapper([NotNull] ILogger logger)
        {
            if (logger == null)
            {
                throw new ArgumentNullException("logger");
            }

            _logger = logger;
            // -1 selects the purely recurring branch in HandleWarningThreshold.
            WarningThreshold = -1;
        }

        internal string CustomLoggerInfo { get; set; }

        /// <summary>
        /// Never reset; counts every Warning call, whether or not it was passed on.
        /// </summary>
        private int _currentWarningCount;

        private int _warningThreshold;
        public int WarningThreshold
        {
            get { return _warningThreshold; }
            // Any negative value is normalized to -1, the marker for having no initial threshold.
            set { _warningThreshold = (value >= 0) ? value : -1; }
        }

        private int _recurringWarningThreshold;
        public int RecurringWarningThreshold
        {
            get { return _recurringWarningThreshold; }
            // Negatives become 0, which makes the modulus in HandleWarningThreshold equal to 1.
            set { _recurringWarningThreshold = (value >= 0) ? value : 0; }
        }


        public ThresholdLogWrapper WithWarningThreshold(int warningThreshold)
        {
            WarningThreshold = warningThreshold;
            return this;
        }

        public ThresholdLogWrapper WithWarningThreshold(int warningThreshold, int recurringWarningThreshold)
        {
            WarningThreshold = warningThreshold;
            RecurringWarningThreshold = recurringWarningThreshold;
            return this;
        }

        public ThresholdLogWrapper WithRecurringWarningThreshold(int recurringWarningThreshold)
        {
            RecurringWarningThreshold = recurringWarningThreshold;
            return this;
        }

        internal ThresholdLogWrapper WithCustomLoggerInfo(string info)
        {
            CustomLoggerInfo = info;
            return this;
        }

        public void Verbose(string message)
        {
            _logger.Verbose(message);
        }

        public void Verbose(string message, string context)
        {
            _logger.Verbose(message, context);
        }

        public void Information(string message)
        {
            _logger.Information(message);
        }

        public void Information(string message, string context)
        {
            _logger.Information(message, context);
        }

        public void Warning(string message)
        {
            // message is passed by ref, so a warning that passes gets the count suffix appended
            // before it is forwarded.
            if (!HandleWarningThreshold(ref message))
            {
                return;
            }

            _logger.Warning(message);
        }

        public void Warning(string message, string context)
        {
            if (!HandleWarningThreshold(ref message))
            {
                return;
            }

            _logger.Warning(message, context);
        }

        public void Error(string message)
        {
            _logger.Error(message);
        }

        public void Error(string message, string context)
        {
            _logger.Error(message, context);
        }

        public void Critical(string message)
        {
            _logger.Critical(message);
        }

        public void Critical(string message, string context)
        {
            _logger.Critical(message, context);
        }

        public bool ShouldTrace(LoggingLevel level)
        {
            return _logger.ShouldTrace(level);
        }

        private bool HandleWarningThreshold(ref string message)
        {
            int currentWarningCount;
            int warningThreshold;
            int recurringWarningThreshold;

            lock (_lockObj)
            {
                // The increment happens under the lock, so concurrent warnings each receive a
                // distinct count.
                currentWarningCount = ++_currentWarningCount;
                warningThreshold = WarningThreshold;
                recurringWarningThreshold = RecurringWarningThreshold;
            }

            bool finalThreshold;
            if (warningThreshold < 0)
            {
                // Without an initial threshold, every (recurring+1)th warning passes. Recurring 4
                // lets warnings 5, 10 and 15 through; recurring 0 lets all of them through.
                finalThreshold = (currentWarningCount % (recurringWarningThreshold + 1)) == 0;
            }
            else
            {
                // The first warning after the threshold passes, then each one where the count
                // minus the threshold is a multiple of recurring+1. Example: threshold 3 with
                // recurring 4 drops counts 1 to 3 and passes warnings 4, 8, 13 and 18.
                finalThreshold = (currentWarningCount - 1 >= warningThreshold)
                        && ((currentWarningCount - 1 == warningThreshold) || ((currentWarningCount - warningThreshold) % (recurringWarningThreshold + 1) == 0));
            }
            if (finalThreshold)
            {
                // A wrapper that did not come from the factory has no info set and gets the suffix
                // without the parenthesized key.
                if (CustomLoggerInfo == null)
                {
                    message = string.Format("{0}{1}{1}ThresholdLogWrapper Warningcount: {2}", message, Environment.NewLine, currentWarningCount);
                }
                else
                {
                    message = string.Format("{0}{1}{1}ThresholdLogWrapper({2}) Warningcount: {3}", message, Environment.NewLine, CustomLoggerInfo, currentWarningCount);
                }
            }

            return finalThreshold;
        }
    }
}
