/*
 * Exception for a missing resource permission, with a fixed default text that every constructor
 * without a message uses and that the Message getter also falls back to.
 */
namespace Renlarex.Shared.RealTimeData.Common.Exceptions
{
    using System;

    [Serializable]
    public class InvalidResourcePermissionException : RealTimeDataException
    {
        /// <summary>
        /// Same text as DefaultMessage but without the closing period.
        /// </summary>
        public const string CompareMessage = "Fehlende Berechtigung";
        public const string DefaultMessage = "Fehlende Berechtigung.";

        public InvalidResourcePermissionException()
            : base(DefaultMessage)
        {
        }

        public InvalidResourcePermissionException(Exception innerException)
            : base(DefaultMessage, innerException)
        {
        }

        public InvalidResourcePermissionException(string message)
            : base(message)
        {
        }

        public InvalidResourcePermissionException(string message, Exception innerException)
            : base(message, innerException)
        {
        }

        public override string Message
        {
            get
            {
                // An empty message from the base class is also replaced, so new
                // InvalidResourcePermissionException("") still reports DefaultMessage.
                if (string.IsNullOrEmpty(base.Message))
                {
                    return DefaultMessage;
                }

                return base.Message;
            }
        }
    }
}
