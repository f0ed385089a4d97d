/*
 * Exception for server failures, with a resource message by default.
 */
using System;

using Renlarex.Shared.RealTimeData.Common.Properties;

namespace Renlarex.Shared.RealTimeData.Common.Exceptions
{
    [Serializable]
    public class ServerException : Exception
    {
        public ServerException(Exception innerException) 
            : base(Resources.ServerExceptionMessage, innerException)
        { }

        /// <summary>
        /// Internal so subclasses in this assembly, such as ServerInternalError, can set their own
        /// message.
        /// </summary>
        internal ServerException(string message, Exception innerException)
            : base(message, innerException)
        { }
    }
}
