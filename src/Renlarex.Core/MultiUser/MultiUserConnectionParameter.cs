using System;

namespace Renlarex.Core.MultiUser
{
    /// <summary>
    /// What a client tells the multi-user service when it connects: server, database and mandant,
    /// the user, and the application with its seat limit and licence customer.
    /// </summary>
    [Serializable]
    public class MultiUserConnectionParameter
    {
        public string ServerName { get; set; }

        public string DatabaseName { get; set; }

        public short ClientId { get; set; }

        public string UserName { get; set; }

        public string ApplicationName { get; set; }

        /// <summary>
        /// The licensed application name, kept when ApplicationName is overridden.
        /// </summary>
        public string RealApplicationName { get; set; }

        public string ApplicationVersion { get; set; }

        public int ApplicationLine { get; set; }

        public int MaxStations { get; set; }

        public int CustomerId { get; set; }

        public MultiUserConnectionParameter Clone()
        {
            return (MultiUserConnectionParameter)MemberwiseClone();
        }
    }
}
