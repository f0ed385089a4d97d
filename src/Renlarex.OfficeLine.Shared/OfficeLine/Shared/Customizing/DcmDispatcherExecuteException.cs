/*
 * Signals that running a customization definition failed, and DcmDispatcher throws it around the
 * original error. Every constructor passes the same fixed code, 1141, to the base exception.
 */
using System;
using System.Runtime.Serialization;

namespace Renlarex.OfficeLine.Shared.Customizing
{
    [Serializable]
    public class DcmDispatcherExecuteException : OfficeLineException
    {
        #region Constructors and Destructors
        public DcmDispatcherExecuteException() : base(1141) { }

        public DcmDispatcherExecuteException(string message) : base(1141, message) { }

        public DcmDispatcherExecuteException(string message, Exception innerException) : base(1141, message, innerException) { }

        /// <summary>
        /// This constructor rebuilds the exception during deserialization of this [Serializable]
        /// type.
        /// </summary>
        protected DcmDispatcherExecuteException(SerializationInfo info, StreamingContext context) : base(info, context) { }
        #endregion
    }
}
