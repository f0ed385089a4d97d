using System;
using System.Runtime.Serialization;
using System.Security.Permissions;
using Renlarex.OfficeLine.Engine.Properties;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// This exception is thrown in case there is no rate between the original currency and the destination calculation currency.
    /// </summary>
    [Serializable]
    public class WaehrungNoRateException : OfficeLineException
    {
        // OfficeLine error code of the exception
        private const int WaehrungNoRateError = 1105;

        // Store the currency (as wkz) in a source currency array for which the error has occurred
        private readonly string _fromWkz;

        // Store the currency (as wkz) in a destination currency array for which the error has occurred
        private readonly string _toWkz;

        // Store the period for which the missing rate has occurred.
        private readonly int _periode;

        /// <summary>
        /// Initializes a new instance of the WaehrungNoRateException class.
        /// </summary>
        public WaehrungNoRateException()
            : base(WaehrungNoRateError, Resources.WaehrungKursberechnungErrorBase)
        {
        }

        /// <summary>
        /// Initializes a new instance of the WaehrungNoRateException class with a specified error message.
        /// </summary>
        /// <param name="message"></param>
        public WaehrungNoRateException(string message)
            : base(WaehrungNoRateError, message)
        {
        }

        /// <summary>
        /// Initializes a new instance of the WaehrungNoRateException class with a specified error
        /// message and a reference to the inner exception that is the cause of this exception.
        /// </summary>
        /// <param name="message"></param>
        /// <param name="innerException"></param>
        public WaehrungNoRateException(string message, Exception innerException)
            : base(WaehrungNoRateError, message, innerException)
        {
        }

        /// <summary>
        /// Initializes a new instance of the WaehrungNoRateException class for a given source currency (fromWkz), destination currency (toWkz) and period.
        /// </summary>
        /// <param name="fromWkz">The source currency (WKZ) affected by this exception.</param>
        /// <param name="toWkz">The destination currency (WKZ) affected by this exception.</param>
        /// <param name="periode">The period affected by this exception.</param>
        public WaehrungNoRateException(string fromWkz, string toWkz, int periode)
            : base(WaehrungNoRateError)
        {
            // The message is produced from the source code, the target code and the period.
            _fromWkz = fromWkz;
            _toWkz = toWkz;
            _periode = periode;
        }

        /// <summary>
        /// Initializes a new instance of the WaehrungNoRateException class with serialized data (deserialization constructor).
        /// </summary>
        /// <param name="info"></param>
        /// <param name="context"></param>
        protected WaehrungNoRateException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        {
            if (info == null)
            {
                throw new ArgumentNullException("info");
            }

            // These keys must match GetObjectData exactly, otherwise deserialization throws.
            _fromWkz = info.GetString("_fromWkz");
            _toWkz = info.GetString("_toWkz");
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
            info.AddValue("_fromWkz", _fromWkz);
            info.AddValue("_toWkz", _toWkz);
            info.AddValue("_periode", _periode);
            // The base class adds its own state, including the message.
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
                // Formatting needs both codes; if either is null, the given message or the base
                // text is used.
                if (_fromWkz == null || _toWkz == null)
                {
                    if (String.IsNullOrEmpty(base.Message))
                    {
                        return Resources.WaehrungKursberechnungErrorBase;
                    }
                    return base.Message;
                }
                return Resources.WaehrungKursberechnungErrorInfoFormat(_fromWkz, _toWkz, _periode);
            }
        }
    }
}
