using System;
using System.Runtime.Serialization;

using Renlarex.OfficeLine.Shared;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Engine
{
    #region MandantException

    /// <summary>
    /// Ausnahmebehandlung bei der Arbeit mit Mandanten.
    /// </summary>
    [SerializableAttribute]
    public class MandantException : OfficeLineException
    {
        /// <summary>
        /// Initialisiert eine neue Instanz von <see cref="MandantException"/>.
        /// </summary>
        public MandantException()
            : base(Properties.Resources.MandantOpenExceptionMessage)
        { }

        /// <summary>
        /// Initialisiert eine neue Instanz von <see cref="MandantException"/>.
        /// </summary>
        /// <param name="message">Die Nachricht, die den aktuellen Fehler beschreibt.</param>
        public MandantException(string message)
            : base(message)
        { }

        /// <summary>
        /// Initialisiert eine neue Instanz von <see cref="MandantException"/>.
        /// </summary>
        /// <param name="message">Die Nachricht, die den aktuellen Fehler beschreibt.</param>
        /// <param name="innerException">Was dem Fehler vorausgegangen ist.</param>
        public MandantException(string message, Exception innerException)
            : base(message, innerException)
        { }

        /// <summary>
        /// Initialisiert eine neue Instanz von <see cref="MandantException"/>.
        /// </summary>
        /// <param name="info">Serialisierungsinformation.</param>
        /// <param name="context">Streamingkontext.</param>

        protected MandantException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        { }
    }
    #endregion

    #region SessionException

    /// <summary>
    /// Ausnahmebehandlung spezifisch auf Sitzungsebene.
    /// </summary>
    [SerializableAttribute]
    public class SessionException : OfficeLineException
    {
        /// <summary>
        /// Initialisiert eine neue Instanz von <see cref="SessionException"/>.
        /// </summary>
        public SessionException()
            : base(Properties.Resources.InvalidSessionErrorMessage)
        { }

        /// <summary>
        /// Initialisiert eine neue Instanz von <see cref="SessionException"/>.
        /// </summary>
        /// <param name="message">Die Nachricht, die den aktuellen Fehler beschreibt.</param>
        public SessionException(string message)
            : base(message)
        { }
        
        /// <summary>
        /// Initialisiert eine neue Instanz von <see cref="SessionException"/>.
        /// </summary>
        /// <param name="message">Die Nachricht, die den aktuellen Fehler beschreibt.</param>
        /// <param name="innerException">Was dem Fehler vorausgegangen ist.</param>
        public SessionException(string message, Exception innerException)
            : base(message, innerException)
        { }

        /// <summary>
        /// Initialisiert eine neue Instanz von <see cref="SessionException"/>.
        /// </summary>
        /// <param name="info">Serialisierungsinformation.</param>
        /// <param name="context">Streamingkontext.</param>
        protected SessionException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        { }
    }
    
    #endregion
}
