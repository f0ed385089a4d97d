using System;
using System.Runtime.Serialization;
using System.Security.Permissions;
using Renlarex.OfficeLine.Engine.Properties;
using Renlarex.OfficeLine.Shared;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// This exception is thrown in case the system detects that a rate for a given currency and period could not be found.
    /// </summary>
    [Serializable]
    internal class WaehrungMissingRateException : OfficeLineException
    {
        // OfficeLine error code of the exception
        private const int WaehrungMissingRateError = 1113;

        // Store the currency (as wkz) for which the missing rate has occurred
        private readonly string _wkz;

        // Store the period for which the missing rate has occurred.
        private readonly int _periode;

        /// <summary>
        /// Initializes a new instance of the WaehrungMissingRateException class.
        /// </summary>
        public WaehrungMissingRateException()
            : base(WaehrungMissingRateError, Resources.WaehrungKursErrorBase)
        {
        }

        /// <summary>
        /// Initializes a new instance of the WaehrungMissingRateException class with a specified error message.
        /// </summary>
        /// <param name="message"></param>
        public WaehrungMissingRateException(string message)
            : base(WaehrungMissingRateError, message)
        {
        }

        /// <summary>
        /// Initializes a new instance of the WaehrungMissingRateException class with a specified error
        /// message and a reference to the inner exception that is the cause of this exception.
        /// </summary>
        /// <param name="message"></param>
        /// <param name="innerException"></param>
        public WaehrungMissingRateException(string message, Exception innerException)
            : base(WaehrungMissingRateError, message, innerException)
        {
        }

        /// <summary>
        /// Initializes a new instance of the WaehrungMissingRateException class for a given currency (wkz) and period.
        /// </summary>
        /// <param name="wkz">The currency (WKZ) affected by this exception.</param>
        /// <param name="periode">The period affected by this exception.</param>
        public WaehrungMissingRateException(string wkz, int periode)
            : base(WaehrungMissingRateError)
        {
            // The message is built lazily in Message from the code and the period.
            _wkz = wkz;
            _periode = periode;
        }

        /// <summary>
        /// Initializes a new instance of the WaehrungMissingRateException class with serialized data (deserialization constructor).
        /// </summary>
        /// <param name="info"></param>
        /// <param name="context"></param>
        protected WaehrungMissingRateException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        {
            if (info == null)
            {
                throw new ArgumentNullException("info");
            }

            // Field names must match those written in GetObjectData, or deserialization fails.
            _wkz = info.GetString("_wkz");
            _periode = info.GetInt32("_periode");
        }

        /// <summary>
        /// Returns the containing currency and period information of resource reference.
        /// </summary>
        [SecurityPermission(SecurityAction.Demand, SerializationFormatter = true)]
        public override void GetObjectData(SerializationInfo info, StreamingContext context)
        {
            if (info == null)
            {
                throw new ArgumentNullException("info");
            }
            info.AddValue("_wkz", _wkz);
            info.AddValue("_periode", _periode);
            // Base data is added after the custom fields. Order does not matter for
            // SerializationInfo, but the names do.
            base.GetObjectData(info, context);
        }

        /// <summary>
        /// Gets the error message and the currency and period information for the exception.
        /// This property overrides Message.
        /// </summary>
        public override string Message
        {
            get
            {
                // Without a currency code it falls back to the given message, or to the base text
                // when that is empty.
                if (_wkz == null)
                {
                    if (String.IsNullOrEmpty(base.Message))
                    {
                        return Resources.WaehrungKursErrorBase;
                    }
                    return base.Message;
                }
                return Resources.WaehrungKursErrorInfoFormat(_wkz, _periode);

            }
        }
    }
}
