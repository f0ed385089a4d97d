using System;
using System.Runtime.Serialization;
using System.Security.Permissions;
using Renlarex.OfficeLine.Engine.Properties;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// This exception is thrown in case the current currency could not be found.
    /// </summary>
    [Serializable]
    public class WaehrungNotFoundException : OfficeLineException
    {
        // OfficeLine error code of the exception
        private const int WaehrungNotFoundError = 1102;

        // Store the currency (as wkz) for which the error has occurred
        private readonly string _wkz;

        /// <summary>
        /// Initializes a new instance of the WaehrungNotFoundException class.
        /// </summary>
        public WaehrungNotFoundException()
            : base(WaehrungNotFoundError, Resources.WaehrungNotFoundErrorBase)
        {
        }

        /// <summary>
        /// Initializes a new instance of the WaehrungNotFoundException class for a given currency (wkz).
        /// </summary>
        /// <param name="wkz">The currency (WKZ) affected by this exception.</param>
        public WaehrungNotFoundException(string wkz)
            : base(WaehrungNotFoundError)
        {
            // The message is produced from the code in Message.
            _wkz = wkz;
        }

        /// <summary>
        /// Initializes a new instance of the WaehrungNotFoundException class with a specified error
        /// message and a reference to the inner exception that is the cause of this exception.
        /// </summary>
        /// <param name="message"></param>
        /// <param name="innerException"></param>
        public WaehrungNotFoundException(string message, Exception innerException)
            : base(WaehrungNotFoundError, message, innerException)
        {
        }

        /// <summary>
        /// Initializes a new instance of the WaehrungNotFoundException class with serialized data (deserialization constructor).
        /// </summary>
        /// <param name="info"></param>
        /// <param name="context"></param>
        protected WaehrungNotFoundException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        {
            if (info == null)
            {
                throw new ArgumentNullException("info");
            }

            // The key must match the name written by GetObjectData.
            _wkz = info.GetString("_wkz");
        }

        /// <summary>
        /// Returns the containing currency information of resource reference.
        /// </summary>
        [SecurityPermission(SecurityAction.Demand, SerializationFormatter = true)]
        public override void GetObjectData(SerializationInfo info, StreamingContext context)
        {
            if (info == null)
            {
                throw new ArgumentNullException("info");
            }
            info.AddValue("_wkz", _wkz);
            // The base class serializes the error code and the message.
            base.GetObjectData(info, context);
        }

        /// <summary>
        /// Gets the error message and the currency information for the exception.
        /// This property overrides Message.
        /// </summary>
        public override string Message
        {
            get
            {
                // A null code falls back to the supplied message, or to the base resource text if
                // the message is empty.
                if (_wkz == null)
                {
                    if (String.IsNullOrEmpty(base.Message))
                    {
                        return Resources.WaehrungNotFoundErrorBase;
                    }
                    return base.Message;
                }
                return Resources.WaehrungNotFoundErrorInfoFormat(_wkz);
            }
        }
    }
}
