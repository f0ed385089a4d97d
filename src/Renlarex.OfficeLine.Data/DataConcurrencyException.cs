/*
 * Declares the exception raised when an optimistic-concurrency check fails during data access. Its
 * constructors pass either a stored default message or a caller's message, plus a fixed numeric
 * code, to the shared data-access exception base.
 */
using System;
using System.Runtime.Serialization;
using Renlarex.OfficeLine.Data.Properties;

namespace Renlarex.OfficeLine.Data
{
    [Serializable]
    public class DataConcurrencyException : DataAccessException
    {
        public DataConcurrencyException()
            : base(3640, Resources.DataConcurrencyException)
        {
        }

        public DataConcurrencyException(string message)
            : base(3640, message)
        {
        }

        /// <summary>
        /// This constructor passes no numeric code to the base, unlike the two above.
        /// </summary>
        public DataConcurrencyException(string message, Exception innerException)
            : base(message, innerException)
        {
        }

        protected DataConcurrencyException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        {
        }
    }
}
