// Stand-in for the remote registry that the ERP's multi-user service keeps: keys, string values and
// dword values, read at start from a text file and kept in memory; writes last for the run.
// File format, one entry a line: "[Software\Contoso\...]" opens a key, "Name=text" is a string value,
// "Name=dword:140" a dword value (decimal); lines starting with ';' are comments.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using Renlarex.Core.MultiUser;

namespace MultiUserService
{
    public class RemoteRegistry
    {
        private const string DwordPrefix = "dword:";

        // Full key -> its values; like the Windows registry, key and value names ignore case.
        private readonly Dictionary<string, Dictionary<string, object>> _keys =
            new Dictionary<string, Dictionary<string, object>>(StringComparer.OrdinalIgnoreCase);

        private readonly object _sync = new object();

        public static RemoteRegistry Load(string fileName)
        {
            var registry = new RemoteRegistry();
            string key = null;
            int number = 0;
            foreach (string raw in File.ReadAllLines(fileName))
            {
                number++;
                string line = raw.Trim();
                if (line.Length == 0 || line.StartsWith(";", StringComparison.Ordinal)) continue;

                if (line.StartsWith("[", StringComparison.Ordinal) && line.EndsWith("]", StringComparison.Ordinal))
                {
                    key = Normalize(line.Substring(1, line.Length - 2));
                    registry.CreateKey(key);
                    continue;
                }

                int equals = line.IndexOf('=');
                if (key == null || equals < 0)
                {
                    throw new FormatException(string.Format(CultureInfo.InvariantCulture, "{0}({1}): a [key] line or a Name=value line under a key is expected.", fileName, number));
                }
                string name = line.Substring(0, equals).Trim();
                string data = line.Substring(equals + 1).Trim();
                if (data.StartsWith(DwordPrefix, StringComparison.OrdinalIgnoreCase))
                {
                    registry._keys[key][name] = int.Parse(data.Substring(DwordPrefix.Length), NumberStyles.Integer, CultureInfo.InvariantCulture);
                }
                else
                {
                    registry._keys[key][name] = data;
                }
            }
            return registry;
        }

        public RemoteRegistryResult ReadStringValue(string key, string value, out string result)
        {
            object data;
            RemoteRegistryResult rc = Read(key, value, typeof(string), out data);
            result = (string)data;
            return rc;
        }

        public RemoteRegistryResult ReadInt32Value(string key, string value, out int result)
        {
            object data;
            RemoteRegistryResult rc = Read(key, value, typeof(int), out data);
            result = data == null ? 0 : (int)data;
            return rc;
        }

        /// <summary>
        /// Creates the key (and the keys above it) when it is missing.
        /// </summary>
        public RemoteRegistryResult WriteValue(string key, string value, object data)
        {
            lock (_sync)
            {
                key = Normalize(key);
                CreateKey(key);
                _keys[key][value ?? string.Empty] = data;
                return RemoteRegistryResult.Success;
            }
        }

        public RemoteRegistryResult DeleteValue(string key, string value)
        {
            lock (_sync)
            {
                Dictionary<string, object> values;
                if (!_keys.TryGetValue(Normalize(key), out values)) return RemoteRegistryResult.OpenKeyFailed;
                return values.Remove(value ?? string.Empty) ? RemoteRegistryResult.Success : RemoteRegistryResult.DeleteValueFailed;
            }
        }

        /// <summary>
        /// Removes the key with all keys below it.
        /// </summary>
        public RemoteRegistryResult DeleteKey(string key)
        {
            lock (_sync)
            {
                key = Normalize(key);
                if (key.Length == 0 || !_keys.ContainsKey(key)) return RemoteRegistryResult.DeleteKeyFailed;
                foreach (string name in _keys.Keys.Where(k => IsBelow(k, key) || k.Equals(key, StringComparison.OrdinalIgnoreCase)).ToList())
                {
                    _keys.Remove(name);
                }
                return RemoteRegistryResult.Success;
            }
        }

        public RemoteRegistryResult GetSubkeyNames(string key, out string[] result)
        {
            lock (_sync)
            {
                key = Normalize(key);
                result = null;
                if (!_keys.ContainsKey(key)) return RemoteRegistryResult.OpenKeyFailed;
                result = _keys.Keys.Where(k => IsBelow(k, key) && k.IndexOf('\\', key.Length + 1) < 0)
                    .Select(k => k.Substring(key.Length + 1)).ToArray();
                return RemoteRegistryResult.Success;
            }
        }

        public RemoteRegistryResult GetValueNames(string key, out string[] result)
        {
            lock (_sync)
            {
                Dictionary<string, object> values;
                result = null;
                if (!_keys.TryGetValue(Normalize(key), out values)) return RemoteRegistryResult.OpenKeyFailed;
                result = values.Keys.ToArray();
                return RemoteRegistryResult.Success;
            }
        }

        /// <summary>
        /// A missing key answers OpenKeyFailed, a missing value QueryValueFailed, a value of the
        /// other type WrongDatatype.
        /// </summary>
        private RemoteRegistryResult Read(string key, string value, Type type, out object result)
        {
            lock (_sync)
            {
                Dictionary<string, object> values;
                object data;
                result = null;
                if (!_keys.TryGetValue(Normalize(key), out values)) return RemoteRegistryResult.OpenKeyFailed;
                if (!values.TryGetValue(value ?? string.Empty, out data)) return RemoteRegistryResult.QueryValueFailed;
                if (data.GetType() != type) return RemoteRegistryResult.WrongDatatype;
                result = data;
                return RemoteRegistryResult.Success;
            }
        }

        private void CreateKey(string key)
        {
            string[] parts = key.Split('\\');
            for (int i = 1; i <= parts.Length; i++)
            {
                string name = string.Join("\\", parts, 0, i);
                if (!_keys.ContainsKey(name)) _keys.Add(name, new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase));
            }
        }

        private static bool IsBelow(string name, string key)
        {
            return name.Length > key.Length + 1 && name[key.Length] == '\\' && name.StartsWith(key, StringComparison.OrdinalIgnoreCase);
        }

        /// <summary>
        /// "\Software\\App\" and "Software\App" name the same key.
        /// </summary>
        private static string Normalize(string key)
        {
            return string.Join("\\", (key ?? string.Empty).Split(new[] { '\\' }, StringSplitOptions.RemoveEmptyEntries));
        }
    }
}
