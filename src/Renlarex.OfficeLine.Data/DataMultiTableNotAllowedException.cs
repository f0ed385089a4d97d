/*
 * Declares the exception for a data operation that may only involve one table but was given more
 * than one. The parameterless constructor uses a stored message, and the others forward the
 * caller's message, an inner exception or serialized state to the base.
 */
using System;
using System.Runtime.Serialization;
using Renlarex.OfficeLine.Data.Properties;

namespace Renlarex.OfficeLine.Data
{
    [Serializable]
    public class DataMultiTableNotAllowedException : DataAccessException
    {
        public DataMultiTableNotAllowedException()
            : base(Resources.DataMultiTableNotAllowedException)
        {
        }

        public DataMultiTableNotAllowedException(string message)
            : base(message)
        {
        }

        public DataMultiTableNotAllowedException(string message, Exception innerException)
            : base(message, innerException)
        {
        }

        /// <summary>
        /// Needed so that the Serializable attribute actually works: this constructor rebuilds the
        /// exception from serialized data.
        /// </summary>
        protected DataMultiTableNotAllowedException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        {
        }
    }
}
