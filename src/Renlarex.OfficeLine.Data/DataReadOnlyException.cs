/*
 * Declares the exception raised when a write is attempted on read-only data. Its default message
 * comes from the resources, and the other constructors forward a caller's message, an inner
 * exception or serialized state to the base.
 */
using System;
using System.Runtime.Serialization;
using Renlarex.OfficeLine.Data.Properties;

namespace Renlarex.OfficeLine.Data
{
    [Serializable]
    public class DataReadOnlyException : DataAccessException
    {
        public DataReadOnlyException()
            : base(Resources.DataReadOnlyException)
        {
        }

        public DataReadOnlyException(string message)
            : base(message)
        {
        }

        public DataReadOnlyException(string message, Exception innerException)
            : base(message, innerException)
        {
        }

        /// <summary>
        /// Needed so that the Serializable attribute actually works: deserialization calls this
        /// constructor.
        /// </summary>
        protected DataReadOnlyException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        {
        }
    }
}
