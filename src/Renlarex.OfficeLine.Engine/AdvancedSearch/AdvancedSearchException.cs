/*
 * Signals invalid advanced-search input. It carries a resource message, a given message or an
 * inner exception, and keeps the serialization constructor that [Serializable] exceptions need.
 */
using System;
using System.Runtime.Serialization;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Engine.AdvancedSearch
{
    /// <summary>
    /// Ausnahmebehandlung bei fehlerhaften Parametern der erweiterten Suche.
    /// </summary>
    [SerializableAttribute]
    public class AdvancedSearchException : OfficeLineException
    {
        /// <summary>
        /// Without arguments the message comes from the AdvancedSearchExceptionErrorBase resource
        /// in the current resource culture.
        /// </summary>
        public AdvancedSearchException()
            : base(Properties.Resources.AdvancedSearchExceptionErrorBase)
        { }

        public AdvancedSearchException(string message)
            : base(message)
        { }

        public AdvancedSearchException(string message, Exception innerException)
            : base(message, innerException)
        { }

        /// <summary>
        /// Used when the exception is deserialized; without it a serialized instance could not be
        /// rebuilt.
        /// </summary>
        protected AdvancedSearchException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        { }
    }
}
