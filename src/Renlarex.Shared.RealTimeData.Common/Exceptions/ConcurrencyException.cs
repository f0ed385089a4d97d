using System;
using Renlarex.Shared.RealTimeData.Common.Properties;

namespace Renlarex.Shared.RealTimeData.Common.Exceptions
{
    /// <summary>
    /// Every constructor logs at construction time, so an instance is traced even if it is never
    /// thrown.
    /// </summary>
    [Serializable()]
    public class ConcurrencyException : Exception
    {
        /// <summary>
        /// This message is used whenever no message or an empty one was supplied.
        /// </summary>
        private const string DefaultMessage = "Es ist ein Konflikt bei der Aktualisierung aufgetreten.";

        /// <summary>
        /// Constructor
        /// </summary>
        public ConcurrencyException()
        {
            Log();
        }

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="message"></param>
        public ConcurrencyException(string message)
            : base(message) 
        {
            Log();
        }

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="message"></param>
        /// <param name="innerException"></param>
        public ConcurrencyException(string message, Exception innerException)
            : base(message, innerException)
        {
            Log();
        }

        /// <summary>Gets a message that describes the current exception.</summary> 
        /// <value>Gets a message that describes the current exception.</value> 
        public override string Message
        {
            get
            {
                if (string.IsNullOrEmpty(base.Message))
                {
                    return DefaultMessage;
                }

                return base.Message;
            }
        }

        /// <summary>Returns the message of the exception.</summary> 
        /// <returns>
        /// The message of the exception.
        ///                 </returns>
        public override string ToString()
        {
            return Message;
        }

        /// <summary>
        /// Logs the exception message.
        /// </summary>
        protected void Log()
        {
            // base.Message is used here, so a log entry with no inner exception holds the text as
            // given, which may be empty, rather than the default message.
            string logMessage = base.Message;
            if (InnerException != null && !string.IsNullOrEmpty(InnerException.Message))
            {
                // This branch uses the Message property, so the default text appears in place of
                // an empty message whenever inner details are logged.
                logMessage = string.Format("{0}  /DETAILS: {1}  /SOURCE: {2}",
                                            Message, InnerException.Message, InnerException.Source);
            }
            TraceLog.Logger.Information(logMessage);
        }

    }
}
