/*
 * Holds one shared DataContainer instance in the static Current field, and the private constructor
 * keeps outside code from creating others.
 */
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// ConfigurationPoint
    /// </summary>
    public class ConfigurationPoint : DataContainer
    {
        public static ConfigurationPoint Current = new ConfigurationPoint();

        private ConfigurationPoint() { }
    }
}
