/*
 * Connects a given device; the device's Open and TryOpen accept such connectors.
 */
namespace Renlarex.OfficeLine.Data
{
    public interface IGenericDeviceConnector
    {
        void Connect(IGenericDevice device);
    }
}
