using System;
using System.Runtime.Serialization;

namespace Renlarex.OfficeLine.Shared.ServerConfiguration
{
    /// <summary>
    /// No application server or no SData endpoint of the requested kind is available.
    /// </summary>
    [Serializable]
    public class ServerConfigurationException : OfficeLineException
    {
        public ServerConfigurationException(string message)
            : base(message)
        {
        }

        protected ServerConfigurationException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        {
        }
    }
}
