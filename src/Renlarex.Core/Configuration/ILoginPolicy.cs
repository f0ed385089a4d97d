using System;
using System.Xml.Serialization;

namespace Renlarex.Core.Configuration
{
    /// <summary>
    /// Settings of a login policy.
    /// </summary>
    public interface ILoginPolicy
    {
        /// <summary>
        /// No range checks are made here, so zero or negative values pass through as given.
        /// </summary>
        TimeSpan WaitOnLockTime { get; set; }
        bool Enabled { get; set; }
        int MaxRetries { get; set; }
    }
}
