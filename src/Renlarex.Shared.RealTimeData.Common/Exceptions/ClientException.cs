/*
 * Exception raised for failures on the client side. The public constructor builds its message from
 * resources, and the internal one lets code in the same assembly pass its own text.
 */
using System;
using System.Net;

using Renlarex.Shared.RealTimeData.Common.Properties;


namespace Renlarex.Shared.RealTimeData.Common.Exceptions
{
    [Serializable]
    public class ClientException : Exception
    {
        /// <summary>
        /// When the inner exception is a WebException, its Status fills the placeholder of the
        /// error-code resource format; any other inner exception gets the plain resource message.
        /// </summary>
        public ClientException(Exception innerException)
            : base(innerException is WebException ? String.Format(Resources.ClientExceptionMessage_WithErrCode, ((WebException)innerException).Status) : Resources.ClientExceptionMessage, innerException)
        {           
        }

        internal ClientException(string message, Exception innerException)
            : base(message, innerException)
        {
        }
    }
}
