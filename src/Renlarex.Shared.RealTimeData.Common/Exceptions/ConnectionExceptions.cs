using System;
using System.Net;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.Properties;

namespace Renlarex.Shared.RealTimeData.Common.Exceptions
{
    /// <summary>
    /// Exception thrown on client side when the connection to the server is lost.
    /// Last message sent to server
    /// </summary>
    [Serializable]
    public class ClientTimeOutException : ClientException
    {
        /// <summary>
        /// Message text always comes from resources; the cause is kept only as the inner exception.
        /// </summary>
        public ClientTimeOutException(Exception innerException)
            : base(Resources.ClientTimeOutExceptionMessage, innerException)
        {            
        }
    }

    /// <summary>
    /// Exception thrown on client side when connection to server is not possible or lost due to name resolution failure.
    /// </summary>
    [Serializable]
    public class ClientNameResolutionFailureException : ClientException
    {
        /// <summary>
        /// innerException must not be null, because its Status is read while building the message.
        /// </summary>
        public ClientNameResolutionFailureException(WebException innerException, string hostname, string additionalInformstion)
            : base(Resources.ClientNameResolutionFailureExceptionMessageFormat(innerException.Status, hostname, additionalInformstion), innerException)
        {            
        }
    }

    /// <summary>
    /// Exception thrown on client side when the connection to the server is lost.
    /// Last message sent to server
    /// </summary>
    [Serializable]
    public class ClientConnectionLostException : ClientException
    {
        public ClientConnectionLostException(Exception innerException)
            : base(Resources.ClientConnectionLostExceptionMessage, innerException)
        {            
        }
    }

    /// <summary>
    /// Exception thrown when the server is to busy to process a request.
    /// </summary>
    [Serializable]
    public class ServerBusyException : ServerException
    {
        public ServerBusyException(Exception innerException)
            : base(Resources.ServerBusyExceptionMessage, innerException)
        {            
        }
    }
}
