using System;
using System.Security.Permissions;
using System.Runtime.Serialization;

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Provides an exception for when an external data transaction is enlisted, but a connection other than the 
    /// connection that created the transaction is used in requests to the database.
    /// </summary>
    [Serializable()]
    public class DataTransactionMultiConnectionException : DataTransactionException
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="DataTransactionMultiConnectionException"/> class.
        /// </summary>
        public DataTransactionMultiConnectionException() :
            base(Renlarex.OfficeLine.Data.Properties.Resources.DataTransactionMultiConnectionException)
        {
        }
        
        /// <summary>
        /// Initializes a new instance of the <see cref="DataTransactionMultiConnectionException"/> class 
        /// with a specified message that describes the exception.
        /// </summary>
        /// <param name="message">A string that describes the exception.</param>
        public DataTransactionMultiConnectionException(string message) : 
            base(message)
        {
        }
        
        /// <summary>
        /// Initializes a new instance of the <see cref="DataTransactionMultiConnectionException"/> class 
        /// with a specified message and wrapped exception.
        /// </summary>
        /// <param name="message">A string that describes the exception.</param>
        /// <param name="innerException">The wrapped exception.</param>
        public DataTransactionMultiConnectionException(string message, Exception innerException) : 
            base(message, innerException)
        {
        }
        
        /// <summary>
        /// Initializes a new instance of the <see cref="DataTransactionMultiConnectionException"/> class 
        /// using serialized data.
        /// </summary>
        /// <param name="info">The serialized object containing the class information.</param>
        /// <param name="context">The streaming context associated with the serialized data.</param>
        protected DataTransactionMultiConnectionException(SerializationInfo info, StreamingContext context) :
            base(info, context)
        {
        }
    }
}
