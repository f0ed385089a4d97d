using System;

namespace Renlarex.Core.MultiUser
{
    /// <summary>
    /// The names a client connection reports as its station.
    /// </summary>
    public static class MultiUserClientConnection
    {
        /// <summary>
        /// The remote desktop client's computer name inside a terminal server session, otherwise
        /// the local computer name. Empty when neither can be determined.
        /// </summary>
        public static string ClientComputerName
        {
            get
            {
                string clientName = Environment.GetEnvironmentVariable("CLIENTNAME");
                if (string.IsNullOrEmpty(clientName) || string.Equals(clientName, "Console", StringComparison.OrdinalIgnoreCase))
                {
                    return LocalComputerName;
                }
                return clientName;
            }
        }

        public static string LocalComputerName
        {
            get { return Environment.MachineName; }
        }
    }
}
