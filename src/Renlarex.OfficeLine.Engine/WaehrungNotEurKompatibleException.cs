using System;
using System.Runtime.Serialization;
using System.Security.Permissions;
using Renlarex.OfficeLine.Engine.Properties;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// This exception is thrown in case the current currency is not EUR compatible.
    /// </summary>
    [Serializable]
    public class WaehrungNotEurKompatibleException : OfficeLineException
    {
        // OfficeLine error code of the exception
        private const int WaehrungNotEurKompatibleError = 1104;

        // Store the currency (as wkz) for which the non-compatibility has occurred
        private readonly string _wkz;

        // Store the period for which the non-compatibility has occurred.
        private readonly int _periode;

        /// <summary>
        /// Initializes a new instance of the WaehrungNotEurKompatibleException class.
        /// </summary>
        public WaehrungNotEurKompatibleException()
            : base(WaehrungNotEurKompatibleError, Resources.WaehrungNotEurKompatibleErrorBase)
        {
        }

        /// <summary>
        /// Initializes a new instance of the WaehrungNotEurKompatibleException class with a specified error message.
        /// </summary>
        /// <param name="message"></param>
        public WaehrungNotEurKompatibleException(string message)
            : base(WaehrungNotEurKompatibleError, message)
        {
        }

        /// <summary>
        /// Initializes a new instance of the WaehrungNotEurKompatibleException class with a specified error
        /// message and a reference to the inner exception that is the cause of this exception.
        /// </summary>
        /// <param name="message"></param>
        /// <param name="innerException"></param>
        public WaehrungNotEurKompatibleException(string message, Exception innerException)
            : base(WaehrungNotEurKompatibleError, message, innerException)
        {
        }

        /// <summary>
        /// Initializes a new instance of the WaehrungNotEurKompatibleException class for a given currency (wkz) and period.
        /// </summary>
        /// <param name="wkz">The currency (WKZ) affected by this exception.</param>
        /// <param name="periode">The period affected by this exception.</param>
        public WaehrungNotEurKompatibleException(string wkz, int periode)
            : base(WaehrungNotEurKompatibleError)
        {
            // The message is formatted lazily in Message from the code and the period.
            _wkz = wkz;
            _periode = periode;
        }

        /// <summary>
        /// Initializes a new instance of the WaehrungNotEurKompatibleException class with serialized data (deserialization constructor).
        /// </summary>
        /// <param name="info"></param>
        /// <param name="context"></param>
        protected WaehrungNotEurKompatibleException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        {
            if (info == null)
            {
                throw new ArgumentNullException("info");
            }

            // The keys mirror those used in GetObjectData, and renaming one breaks previously
            // serialized instances.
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
            // Base state is serialized alongside the custom fields.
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
                // Without a code, the explicit message is used, or the resource base text when
                // that is empty.
                if (_wkz == null)
                {
                    if (String.IsNullOrEmpty(base.Message))
                    {
                        return Resources.WaehrungNotEurKompatibleErrorBase;
                    }
                    return base.Message;
                }
                return Resources.WaehrungNotEurKompatibleErrorInfoFormat(_wkz, _periode);
            }
        }
    }
}
