using System;
using System.Security.Permissions;
using System.Runtime.Serialization;

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Provides an exception for all dataaccess excpetions that were cought
    /// within the internal data transaction execution.
    /// </summary>
    [Serializable()]
    public class DataTransactionException : DataAccessException
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="DataTransactionException"/> class.
        /// </summary>
        public DataTransactionException()
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="DataTransactionException"/> class 
        /// with a specified message that describes the exception.
        /// </summary>
        /// <param name="message">A string that describes the exception.</param>
        public DataTransactionException(string message) :
            base(message)
        {
        }
        
        /// <summary>
        /// Initializes a new instance of the <see cref="DataTransactionException"/> class 
        /// with a specified message and wrapped exception.
        /// </summary>
        /// <param name="message">A string that describes the exception.</param>
        /// <param name="innerException">The wrapped exception.</param>
        public DataTransactionException(string message, Exception innerException) : 
            base(message, innerException)
        {
        }
        
        /// <summary>
        /// Initializes a new instance of the <see cref="DataTransactionException"/> class 
        /// using serialized data.
        /// </summary>
        /// <param name="info">The serialized object containing the class information.</param>
        /// <param name="context">The streaming context associated with the serialized data.</param>
        protected DataTransactionException(SerializationInfo info, StreamingContext context) :
            base(info, context)
        {
        }
    }
}
