/*
 * Defines the OfficeLineException for an invalid EUR parity; each constructor except the
 * serialization one passes error code 1112 to the base.
 */
using System;
using System.Runtime.Serialization;
using Renlarex.OfficeLine.Engine.Properties;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// This exception is thrown in case the system detects an invalid Eur Paritaet.
    /// </summary>
    [Serializable]
    public class WaehrungInvalidEurParitaetException : OfficeLineException
    {
        private const int WaehrungInvalidEurParitaetError = 1112;

        /// <summary>
        /// Without a caller message, the resource text is used as the message.
        /// </summary>
        public WaehrungInvalidEurParitaetException()
            : base(WaehrungInvalidEurParitaetError, Resources.WaehrungInvalidEurParitaetError)
        {
        }

        public WaehrungInvalidEurParitaetException(string message)
            : base(WaehrungInvalidEurParitaetError, message)
        {
        }

        public WaehrungInvalidEurParitaetException(string message, Exception innerException)
            : base(WaehrungInvalidEurParitaetError, message, innerException)
        {
        }

        /// <summary>
        /// Lets the [Serializable] exception be rebuilt from serialized data; this class has no own
        /// fields to restore.
        /// </summary>
        protected WaehrungInvalidEurParitaetException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        {
        }
    }
}
