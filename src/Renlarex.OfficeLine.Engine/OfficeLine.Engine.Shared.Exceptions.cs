using System;
using System.Runtime.Serialization;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Engine
{
    #region FestkontoNotFoundException
    /// <summary>
    /// Ausnahmebehandlung, wenn ein Festkonto nicht gefunden werden kann.
    /// </summary>
    [SerializableAttribute]
    public class FestkontoNotFoundException : OfficeLineException
    {

        /// <summary>
        /// Initialisiert eine neue Instanz von <see cref="FestkontoNotFoundException"/>.
        /// </summary>
        public FestkontoNotFoundException()
            : base(Renlarex.OfficeLine.Engine.Properties.Resources.FestkontoNotFoundErrorBase)
        { }

        /// <summary>
        /// Initialisiert eine neue Instanz von <see cref="FestkontoNotFoundException"/>.
        /// </summary>
        /// <param name="message">Die Nachricht, die den aktuellen Fehler beschreibt.</param>
        public FestkontoNotFoundException(string message)
            : base(message)
        { }

        /// <summary>
        /// Initialisiert eine neue Instanz von <see cref="FestkontoNotFoundException"/>.
        /// </summary>
        /// <param name="message">Die Nachricht, die den aktuellen Fehler beschreibt.</param>
        /// <param name="innerException">Was dem Fehler vorausgegangen ist.</param>
        public FestkontoNotFoundException(string message, Exception innerException)
            : base(message, innerException)
        { }

        /// <summary>
        /// Initialisiert eine neue Instanz von <see cref="FestkontoNotFoundException"/>.
        /// </summary>
        /// <param name="errorNumber">Fehlernummer auf Basis der Engine Standardnummer.</param>
        /// <param name="message">Die Nachricht, die den aktuellen Fehler beschreibt.</param>
        public FestkontoNotFoundException(int errorNumber, string message)
            : base(errorNumber, message)
        { }
        /// <summary>
        /// Initialisiert eine neue Instanz von <see cref="FestkontoNotFoundException"/>.
        /// </summary>
        /// <param name="info">Serialisierungsinformation.</param>
        /// <param name="context">Streamingkontext.</param>
        protected FestkontoNotFoundException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        { }
    }
    #endregion
}
