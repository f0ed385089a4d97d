using System;
using System.Runtime.Serialization;
using System.Security.Permissions;

using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Fehler in der Währungsumrechnung im System.
    /// </summary>
    [Serializable()]
    public class WaehrungUmrechnungException : OfficeLineException
    {
        /// <summary>
        /// The error code shared by all constructors and passed to the base OfficeLineException.
        /// </summary>
        private const int WaehrungUmrechnungError = 1103;

        private readonly string _fromWkz;
        private readonly string _toWkz;
        private readonly int _periode;

        /// <summary>
        /// Erzeugt eine neue Instanz von WaehrungUmrechnungException.
        /// </summary>
        public WaehrungUmrechnungException()
            : base(WaehrungUmrechnungError, Properties.Resources.WaehrungUmrechnungErrorBase)
        {
        }

        /// <summary>
        /// Erzeugt eine neue Instanz von WaehrungUmrechnungException.
        /// </summary>
        /// <param name="message">Fehlermeldung.</param>
        public WaehrungUmrechnungException(string message)
            : base(WaehrungUmrechnungError, message)
        {
        }

        /// <summary>
        /// Erzeugt eine neue Instanz von WaehrungUmrechnungException.
        /// </summary>
        /// <param name="message">Fehlermeldung.</param>
        /// <param name="innerException">Ausnahme.</param>
        public WaehrungUmrechnungException(string message, Exception innerException)
            : base(WaehrungUmrechnungError, message, innerException)
        {
        }

        /// <summary>
        /// Erzeugt eine neue Instanz von WaehrungUmrechnungException.
        /// </summary>
        /// <param name="fromWkz">Währungskennzeichen der Ausgangswährung.</param>
        /// <param name="toWkz">Währungskennzeichen der Zielwährung.</param>
        /// <param name="periode">Periode des Tageskurses.</param>
        public WaehrungUmrechnungException(string fromWkz, string toWkz, int periode)
            : base(WaehrungUmrechnungError)
        {
            // Only this constructor sets the codes. The other constructors leave them null, and
            // Message then falls back to the base text.
            _fromWkz = fromWkz;
            _toWkz = toWkz;
            _periode = periode;
        }

        /// <summary>
        /// Erzeugt eine neue Instanz von WaehrungUmrechnungException.
        /// </summary>
        /// <param name="info">Serialization-Info.</param>
        /// <param name="context">Serialization-Context.</param>
        protected WaehrungUmrechnungException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        {
            if (info == null)
                throw new ArgumentNullException("info");

            // The key names must match those written in GetObjectData, otherwise deserialization
            // fails.
            _fromWkz = info.GetString("_fromWkz");
            _toWkz = info.GetString("_toWkz");
            _periode = info.GetInt32("_periode");
        }

        /// <summary>
        /// Serialisiert die Ausnahme.
        /// </summary>
        /// <param name="info">Serialization-Info.</param>
        /// <param name="context">Serialization-Context.</param>
        [SecurityPermissionAttribute(SecurityAction.Demand, SerializationFormatter = true)]
        public override void GetObjectData(SerializationInfo info, StreamingContext context)
        {
            if (info == null)
                throw new ArgumentNullException("info");

            // These keys are read back by the serialization constructor and must stay the same as
            // the names used there.
            info.AddValue("_fromWkz", _fromWkz);
            info.AddValue("_toWkz", _toWkz);
            info.AddValue("_periode", _periode);
            // The base data is added as well, so the error code and message also survive
            // serialization.
            base.GetObjectData(info, context);
        }

        /// <summary>
        /// Liefert eine Meldung.
        /// </summary>
        public override string Message
        {
            get
            {
                // Both codes are needed for the detailed text. With either one null, the given
                // message is shown, or the generic text if it is empty.
                if (_fromWkz == null || _toWkz == null)
                {
                    return (string.IsNullOrEmpty(base.Message)) ? Properties.Resources.WaehrungUmrechnungErrorBase : base.Message;
                }
                return Properties.Resources.WaehrungUmrechnungErrorInfoFormat(_fromWkz, _toWkz, _periode);
            }
        }
    }
}
