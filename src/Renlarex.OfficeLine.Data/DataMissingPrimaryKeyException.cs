/*
 * Declares the exception for data access that needs a primary key and finds none. The
 * parameterless constructor takes its message from the resources. The other constructors pass a
 * caller's message, an inner exception, or serialized state to the shared base.
 */
using System;
using System.Runtime.Serialization;
using Renlarex.OfficeLine.Data.Properties;

namespace Renlarex.OfficeLine.Data
{
    [Serializable]
    public class DataMissingPrimaryKeyException : DataAccessException
    {
        public DataMissingPrimaryKeyException()
            : base(Resources.DataMissingPrimaryKeyException)
        {
        }

        public DataMissingPrimaryKeyException(string message)
            : base(message)
        {
        }

        public DataMissingPrimaryKeyException(string message, Exception innerException)
            : base(message, innerException)
        {
        }

        /// <summary>
        /// Needed so that the Serializable attribute actually works: this constructor restores the
        /// exception during deserialization.
        /// </summary>
        protected DataMissingPrimaryKeyException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        {
        }
    }
}
