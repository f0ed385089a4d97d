/*
 * Server exception for internal server errors, with a fixed default message.
 */
using System;

namespace Renlarex.Shared.RealTimeData.Common.Exceptions
{
    [Serializable]
    public class ServerInternalError : ServerException
    {
        /// <summary>
        /// Sends the fixed text through the two-argument constructor below.
        /// </summary>
        public ServerInternalError(Exception innerException) 
            : this("Es ist ein interner Serverfehler aufgetreten.", innerException)
        { }

        public ServerInternalError(string message, Exception innerException)
            : base(message, innerException)
        { }
    }
}
