/*
 * Signals that the definition file could not be loaded. DcmDefinitionManager.LoadFile throws it
 * around the underlying error. Every constructor passes the same fixed code, 1142, to the base
 * exception.
 */
using System;
using System.Runtime.Serialization;

namespace Renlarex.OfficeLine.Shared.Customizing
{
    [Serializable]
    public class DcmDefinitionsLoadException : OfficeLineException
    {
        #region Constructors and Destructors

        public DcmDefinitionsLoadException() : base(1142) { }

        public DcmDefinitionsLoadException(string message) : base(1142, message) { }

        public DcmDefinitionsLoadException(string message, Exception innerException) : base(1142, message, innerException) { }

        /// <summary>
        /// This constructor rebuilds the exception during deserialization of this [Serializable]
        /// type.
        /// </summary>
        protected DcmDefinitionsLoadException(SerializationInfo info, StreamingContext context) : base(info, context) { }
        #endregion
    }
}
