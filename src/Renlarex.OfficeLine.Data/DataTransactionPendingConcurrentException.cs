/*
 * Subtype of DataTransactionException that adds no members. Only the parameterless constructor
 * supplies the default resource message; the others pass the caller's message and inner exception
 * through.
 */
using System;
using System.Runtime.Serialization;
using Renlarex.OfficeLine.Data.Properties;

namespace Renlarex.OfficeLine.Data
{
    [Serializable]
    public class DataTransactionPendingConcurrentException : DataTransactionException
    {
        public DataTransactionPendingConcurrentException() : base(Resources.DataTransactionPendingConcurrentException)
        {
        }

        public DataTransactionPendingConcurrentException(string message) : base(message)
        {
        }

        public DataTransactionPendingConcurrentException(string message, Exception innerException)
            : base(message, innerException)
        {
        }

        protected DataTransactionPendingConcurrentException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        {
        }
    }
}
