using System.Collections.Generic;

namespace Renlarex.Core.Logging
{
    /// <summary>
    /// Universal logger that supports attaching more than one logging channel to a single call.
    /// </summary>
    public class MultiChannelTracingLogger : ILogger
    {
        /// <summary>
        /// Channels are called in the order they were attached. Duplicates are allowed, and such a
        /// logger writes each message twice.
        /// </summary>
        private readonly List<ILogger> _attachedLoggers = new List<ILogger>();

        /// <summary>
        /// Attaches another logger.
        /// </summary>
        /// <param name="logger">logger to add to logging functionality</param>
        public void Attach(ILogger logger)
        {
            _attachedLoggers.Add(logger);
        }

        /// <summary>
        /// Detaches another logger.
        /// </summary>
        /// <param name="logger">logger to remove from logging functionality</param>
        public void Detach(ILogger logger)
        {
            // Removes only the first matching instance, compared with the logger's Equals.
            _attachedLoggers.Remove(logger);
        }

        /// <summary>
        /// Writes log message on verbose level.
        /// </summary>
        /// <param name="message">log message</param>
        public void Verbose(string message)
        {
            NotifyVerbose(message);
        }

        /// <summary>
        /// Writes log message on verbose level.
        /// </summary>
        /// <param name="message">log message</param>
        /// <param name="context">context data</param>
        public void Verbose(string message, string context)
        {
            NotifyVerbose(message, context);
        }

        /// <summary>
        /// Writes log message on information level.
        /// </summary>
        /// <param name="message">log message</param>
        public void Information(string message)
        {
            NotifyInformation(message);
        }

        /// <summary>
        /// Writes log message on information level.
        /// </summary>
        /// <param name="message">log message</param>
        /// <param name="context">context data</param>
        public void Information(string message, string context)
        {
            NotifyInformation(message, context);
        }

        /// <summary>
        /// Writes log message on warning level.
        /// </summary>
        /// <param name="message">log message</param>
        public void Warning(string message)
        {
            NotifyWarning(message);
        }

        /// <summary>
        /// Writes log message on warning level.
        /// </summary>
        /// <param name="message">log message</param>
        /// <param name="context">context data</param>
        public void Warning(string message, string context)
        {
            NotifyWarning(message, context);
        }

        /// <summary>
        /// Writes log message on error level.
        /// </summary>
        /// <param name="message">log message</param>
        public void Error(string message)
        {
            NotifyError(message);
        }

        /// <summary>
        /// Writes log message on error level.
        /// </summary>
        /// <param name="message">log message</param>
        /// <param name="context">context data</param>
        public void Error(string message, string context)
        {
            NotifyError(message, context);
        }

        /// <summary>
        /// Writes log message on critical level.
        /// </summary>
        /// <param name="message">log message</param>
        public void Critical(string message)
        {
            NotifyCritical(message);
        }

        /// <summary>
        /// Writes log message on critical level.
        /// </summary>
        /// <param name="message">log message</param>
        /// <param name="context">context data</param>
        public void Critical(string message, string context)
        {
            NotifyCritical(message, context);
        }

        /// <summary>
        /// Returns true in case of at least one logger should write a log message.
        /// </summary>
        /// <param name="level">logging level to check</param>
        /// <returns>true in case of at least one logger should write a log message, otherwise false</returns>
        public bool ShouldTrace(LoggingLevel level)
        {
            // Returns false when no logger is attached. It stops at the first logger that returns
            // true, so later loggers are not asked.
            bool shouldTrace = false;
            foreach (ILogger logger in _attachedLoggers)
            {
                if (logger.ShouldTrace(level))
                {
                    shouldTrace = true;
                    break;
                }
            }

            return shouldTrace;
        }

        private void NotifyVerbose(string message)
        {
            // An exception thrown by one logger stops the loop, so loggers attached after it miss
            // that message. The same applies to every Notify method.
            foreach (ILogger logger in _attachedLoggers)
            {
                logger.Verbose(message);
            }
        }

        private void NotifyVerbose(string message, string context)
        {
            foreach (ILogger logger in _attachedLoggers)
            {
                logger.Verbose(message, context);
            }
        }

        private void NotifyInformation(string message)
        {
            foreach (ILogger logger in _attachedLoggers)
            {
                logger.Information(message);
            }
        }

        private void NotifyInformation(string message, string context)
        {
            foreach (ILogger logger in _attachedLoggers)
            {
                logger.Information(message, context);
            }
        }

        private void NotifyWarning(string message)
        {
            foreach (ILogger logger in _attachedLoggers)
            {
                logger.Warning(message);
            }
        }

        private void NotifyWarning(string message, string context)
        {
            foreach (ILogger logger in _attachedLoggers)
            {
                logger.Warning(message, context);
            }
        }

        private void NotifyError(string message)
        {
            foreach (ILogger logger in _attachedLoggers)
            {
                logger.Error(message);
            }
        }

        private void NotifyError(string message, string context)
        {
            foreach (ILogger logger in _attachedLoggers)
            {
                logger.Error(message, context);
            }
        }

        private void NotifyCritical(string message)
        {
            foreach (ILogger logger in _attachedLoggers)
            {
                logger.Critical(message);
            }
        }

        private void NotifyCritical(string message, string context)
        {
            foreach (ILogger logger in _attachedLoggers)
            {
                logger.Critical(message, context);
            }
        }
    }
}
