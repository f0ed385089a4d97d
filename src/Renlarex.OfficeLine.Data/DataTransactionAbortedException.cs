/*
 * Signals an aborted data transaction and adds no data of its own. The parameterless constructor
 * takes its message from the resource string.
 */
using System;
using System.Runtime.Serialization;
using Renlarex.OfficeLine.Data.Properties;

namespace Renlarex.OfficeLine.Data
{
    [Serializable]
    public class DataTransactionAbortedException : DataAccessException
    {
        public DataTransactionAbortedException()
            : base(Resources.DataTransactionAbortedException)
        {
        }

        public DataTransactionAbortedException(string message)
            : base(message)
        {
        }


        public DataTransactionAbortedException(string message, Exception innerException)
            : base(message, innerException)
        {
        }

        protected DataTransactionAbortedException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        {
        }
    }
}
