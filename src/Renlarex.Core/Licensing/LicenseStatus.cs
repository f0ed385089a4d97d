using System;

namespace Renlarex.Core.Licensing
{
    /// <summary>
    /// License status
    /// </summary>
    [Flags]
    public enum LicenseStatus
    {
        /// <summary>
        /// None
        /// </summary>
        None = 0,

        /// <summary>
        /// Unregistered
        /// </summary>
        Unregistered = 1,

        /// <summary>
        /// Demo
        /// </summary>
        Demo = 2,

        /// <summary>
        /// DEV
        /// </summary>
        Developer = 4,

        /// <summary>
        /// Unlimited
        /// </summary>
        Unlimited = 8,

        /// <summary>
        /// Serial number demo (expires with the date held in the serial number)
        /// </summary>
        SerialNumberDemo = 16
    }
}
