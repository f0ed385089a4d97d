/*
 * Registry reads, writes, deletes and key or value enumeration under a subkey. Every method comes
 * as a pair of overloads, one with a trailing key string and one without, and the interface is
 * IDisposable.
 */
namespace Renlarex.Core.Settings
{
    public interface IRegistryAccess : System.IDisposable
    {
        /// <summary>
        /// In each overload the key argument comes last, after the data or default value, so a pair
        /// differs only by that trailing string.
        /// </summary>
        object QueryValue(string subkey, string value, object defaultValue, string key);
        object QueryValue(string subkey, string value, object defaultValue);

        string QueryValueString(string subkey, string value, string defaultValue, string key);
        string QueryValueString(string subkey, string value, string defaultValue);

        int QueryValueInt32(string subkey, string value, int defaultValue, string key);
        int QueryValueInt32(string subkey, string value, int defaultValue);


        void SetValue(string subkey, string value, int data, string key);
        void SetValue(string subkey, string value, int data);

        void SetValue(string subkey, string value, string data, string key);
        void SetValue(string subkey, string value, string data);

        void DeleteValue(string subkey, string value, string key);
        void DeleteValue(string subkey, string value);

        void DeleteKey(string subkey, string key);
        void DeleteKey(string subkey);

        string[] EnumValue(string subkey, string key);
        string[] EnumValue(string subkey);

        string[] EnumKey(string subkey, string key);
        string[] EnumKey(string subkey);
    }
}
