/*
 * Base exception for data access failures that adds no members. The parameterless and
 * error-number-only constructors use the default resource message, and the error-number forms are
 * protected, so only subclasses can use them.
 */
using System;
using System.Runtime.Serialization;
using Renlarex.OfficeLine.Data.Properties;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Data
{
    [Serializable]
    public class DataAccessException : OfficeLineException
    {
        public DataAccessException() : base(Resources.DataAccessException) { }
        protected DataAccessException(int errorNumber) : base(errorNumber, Resources.DataAccessException) { }

        public DataAccessException(string message) : base(message) { }
        protected DataAccessException(int errorNumber, string message) : base(errorNumber, message) { }

        public DataAccessException(string message, Exception innerException) : base(message, innerException) { }

        protected DataAccessException(SerializationInfo info, StreamingContext context) : base(info, context) { }
    }
}
