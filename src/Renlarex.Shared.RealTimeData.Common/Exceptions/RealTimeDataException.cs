/*
 * Exception that writes an error entry to TraceLog.Logger from every constructor, so the logging
 * happens when an instance is created, even if it is never thrown. Message falls back to a fixed
 * German default text when the given message is null or empty. ToString returns only that message,
 * so it includes neither the stack trace nor the inner exception.
 */
using System;

namespace Renlarex.Shared.RealTimeData.Common.Exceptions
{
    [Serializable]
    public class RealTimeDataException : Exception
    {
        private const string DefaultMessage = "Es ist ein Fehler bei der Verarbeitung von Metadaten aufgetreten.";

        /// <summary>
        /// Initializes a new instance of the <see cref="RealTimeDataException"/> class.
        /// </summary>
        public RealTimeDataException()
        {
            this.Log();
        }

        public RealTimeDataException(string message)
            : base(message)
        {
            this.Log();
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="RealTimeDataException"/> class.
        /// </summary>
        /// <param name="message">The message.</param>
        /// <param name="innerException">The inner exception.</param>
        public RealTimeDataException(string message, Exception innerException)
            : base(message, innerException)
        {
            this.Log();
        }

        public override string Message => string.IsNullOrEmpty(base.Message) ? RealTimeDataException.DefaultMessage : base.Message;

        public override string ToString()
        {
            return this.Message;
        }

        protected void Log()
        {
            // Starts from the base message. When an inner exception carries a message, the entry
            // instead combines the outer message with the inner exception's message and source,
            // e.g. outer "Load failed", inner "Timeout" and source "Core" give "Load failed
            // /DETAILS: Timeout  /SOURCE: Core".
            string message = base.Message;
            if (this.InnerException != null && !string.IsNullOrEmpty(this.InnerException.Message))
            {
                message = string.Format("{0}  /DETAILS: {1}  /SOURCE: {2}", (object)this.Message, (object)this.InnerException.Message, (object)this.InnerException.Source);
            }

            TraceLog.Logger.Error(message);
        }
    }
}
