using System;
using System.Runtime.Serialization;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.Licensing.OfficeLine
{
    /// <summary>
    /// Stellt die Ausnahme dar, die ausgelöst wird, wenn keine Softwareseriennummer gefunden wurden.
    /// </summary>
	[Serializable()]
	public class MissingSoftwareSerialNumberException : OfficeLineException
    {
        /// <summary>
        /// Initialisiert eine neue Instanz der <see cref="MissingSoftwareSerialNumberException"/>-Klasse.
        /// </summary>
        public MissingSoftwareSerialNumberException()
			: base()
		{
		}

		/// <summary>
		/// Initialisiert eine neue Instanz der <see cref="MissingSoftwareSerialNumberException"/>-Klasse.
		/// </summary>
		/// <param name="message">Die Nachricht, in der der Fehler beschrieben wird.</param>
        public MissingSoftwareSerialNumberException(string message)
			: base(message)
		{
		}

		/// <summary>
		/// Initialisiert eine neue Instanz der <see cref="MissingSoftwareSerialNumberException"/>-Klasse.
		/// </summary>
		/// <param name="message">Die Nachricht, in der der Fehler beschrieben wird.</param>
		/// <param name="innerException">Der Vorgänger der aktuellen Ausnahme. Ein innerException-Parameter 
		/// enthält einen Verweis auf die Ausnahme, die im aktuellen Catch-Block ausgelöst wurde. Der innerException-Parameter ist null,
		/// wenn die innere Ausnahme nicht angegeben wird.</param>
        public MissingSoftwareSerialNumberException(string message, Exception innerException)
			: base(message, innerException)
		{
		}

		/// <summary>
		/// Initialisiert eine neue Instanz der <see cref="MissingSoftwareSerialNumberException"/>-Klasse.
		/// </summary>
		/// <param name="errorNumber">Die Fehlernummer.</param>
		/// <param name="message">Die Nachricht, in der der Fehler beschrieben wird.</param>
        public MissingSoftwareSerialNumberException(int errorNumber, string message)
			: base(errorNumber, message)
		{
		}

		/// <summary>
		/// Initialisiert eine neue Instanz der <see cref="MissingSoftwareSerialNumberException"/>-Klasse mit den serialisierten Daten. 
		/// </summary>
		/// <param name="info">Das SerializationInfo, das die serialisierten Objektdaten enthält, die über die ausgelöste Ausnahme informieren.</param>
		/// <param name="context">StreamingContext, das Kontextinformationen über die Quelle oder das Ziel enthält.</param>
        protected MissingSoftwareSerialNumberException(SerializationInfo info, StreamingContext context)
			: base(info, context)
		{
		}
	}
}
