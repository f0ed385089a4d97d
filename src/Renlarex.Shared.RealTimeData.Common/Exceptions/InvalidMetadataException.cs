/*
 * Exception for invalid metadata. When no message was supplied, Message falls back to a fixed
 * default text.
 */
using System;

namespace Renlarex.Shared.RealTimeData.Common.Exceptions
{
    [Serializable]
    public class InvalidMetadataException : RealTimeDataException
    {
        private const string DefaultMessage = "Die Metadaten sind ungültig";

        /// <summary>
        /// Passes no message, so the Message override supplies DefaultMessage.
        /// </summary>
        public InvalidMetadataException()
        {}

        public InvalidMetadataException(string message)
            : base(message)
        {
        }

        public InvalidMetadataException(string message, Exception innerException)
            : base(message, innerException)
        {
        }

        public override string Message
        {
            get
            {
                // An empty message is treated the same as a missing one, so an empty string never
                // reaches callers.
                if (string.IsNullOrEmpty(base.Message))
                {
                    return DefaultMessage;
                }
                return base.Message;
            }
        }
    }
}
