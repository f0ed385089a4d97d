/*
 * Keeps process-wide values under string keys in one static dictionary, which each public method
 * creates on demand and Clear discards. Each key holds one plain value plus its own dictionary of
 * named values. Set and SetNamedValue fill these two parts independently, so setting one keeps the
 * other.
 */
using System;
using System.Collections.Generic;

namespace Renlarex.Shared.RealTimeData.Common.Utilities
{
    /// <summary>
    /// Entry for one key: a single Value and a map of named values, which each constructor creates.
    /// </summary>
    internal class TempStorageData
    {
        public TempStorageData()
        {
            _value = null;
            _namedValues = new Dictionary<String, Object>();
        }
        public TempStorageData(Object value)
        {
            this.Value = value;
            _namedValues = new Dictionary<String, Object>();
        }
        public TempStorageData(String name, Object namedValue)
        {
            _value = null;
            this.NamedValues = new Dictionary<String, Object>();
            this.NamedValues.Add(name, namedValue);
        }
        /// <summary>
        /// Adds the name or overwrites its value, and returns false on both paths.
        /// </summary>
        public Boolean AddSetNamedValue(String name, Object value)
        {
            if (this.NamedValues.ContainsKey(name))
            {
                this.NamedValues[name] = value;
            }
            else
            {
                this.NamedValues.Add(name, value);
            }
            return false;
        }
        public Object GetNamedValue(String name)
        {
            if (this.NamedValues.ContainsKey(name))
            {
                return this.NamedValues[name];
            }
            return null;
        }

        private Object _value;
        public Object Value
        {
            get { return _value; }
            set { _value = value; }
        }

        private Dictionary<String, Object> _namedValues;
        public Dictionary<String, Object> NamedValues
        {
            get { return _namedValues; }
            set { _namedValues = value; }
        }
    }

    public class TempStorage
    {
        /// <summary>
        /// Null until the first call and again after Clear; Init recreates it empty.
        /// </summary>
        private static Dictionary<String, TempStorageData> _dict = null;

        static void Init()
        {
            if (_dict == null)
            {
                _dict = new Dictionary<String, TempStorageData>();
            }
        }
        static void DeInit()
        {
            if (_dict != null)
            {
                _dict.Clear();
            }
            _dict = null;
        }
        public static void Set(String key, Object value)
        {
            Init();
            if (_dict.ContainsKey(key))
            {
                _dict[key].Value = value;
            }
            else
            {
                TempStorageData item = new TempStorageData(value);
                _dict.Add(key, item);
            }
        }
        /// <summary>
        /// A key created here starts with a null Value.
        /// </summary>
        public static void SetNamedValue(String key, String name, Object value)
        {
            Init();
            if (_dict.ContainsKey(key))
            {
                _dict[key].AddSetNamedValue(name, value);
            }
            else
            {
                TempStorageData item = new TempStorageData(name, value);
                _dict.Add(key, item);
            }
        }
        /// <summary>
        /// Returns null both for a missing key and for a stored null, so callers cannot tell the
        /// two apart.
        /// </summary>
        public static Object Get(String key)
        {
            Init();
            if (_dict.ContainsKey(key))
            {
                return _dict[key].Value;
            }
            return null;
        }
        /// <summary>
        /// Null when either the key or the name is missing.
        /// </summary>
        public static Object GetNamdedValue(String key, String name)
        {
            Init();
            if (_dict.ContainsKey(key))
            {
                return _dict[key].GetNamedValue(name);
            }
            return null;
        }

        public static void Remove(String key)
        {
            Init();
            if (_dict.ContainsKey(key))
            {
                _dict.Remove(key);
            }
        }

        /// <summary>
        /// Drops every key and its named values; the next call starts with an empty store.
        /// </summary>
        public static void Clear()
        {
            DeInit();
        }
    }
}
