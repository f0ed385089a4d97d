using System;
using System.Collections.Generic;
using JetBrains.Annotations;

namespace Renlarex.Core.Collections
{
    /// <summary>
    /// Represents a thread-safe collection of keys and values.
    /// Only values are weakly referenced, so they are automatically removed from the dictionary when they are no longer used.
    /// </summary>
    /// <typeparam name="TKey">The key.</typeparam>
    /// <typeparam name="TValue">The value.</typeparam>
    public class ConcurrentWeakValueDictionary<TKey, TValue> where TValue : class
    {
        private readonly Dictionary<TKey, WeakReference<TValue>> _dictionary;
        private readonly object _lockObj = new object();

        /// <summary>
        /// Initializes a new instance of the <see cref="ConcurrentWeakValueDictionary{TKey, TValue}"/> class.
        /// </summary>
        public ConcurrentWeakValueDictionary()
        {
            _dictionary = new Dictionary<TKey, WeakReference<TValue>>();
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="ConcurrentWeakValueDictionary{TKey, TValue}"/> class 
        /// that uses the specified equality comparer for the key type.
        /// </summary>
        /// <param name="comparer">The implementation of the <see cref="IEqualityComparer{T}"/> generic interface to use when comparing keys, or null to use the default <see cref="IEqualityComparer{T}"/> implementation for the type of the key.
        /// </param>
        public ConcurrentWeakValueDictionary(IEqualityComparer<TKey> comparer)
        {
            _dictionary = new Dictionary<TKey, WeakReference<TValue>>(comparer);
        }

        public bool TryAdd(TKey key, TValue value)
        {
            TValue settedValue;
            return TryAddInternal(key, value, out settedValue);
        }

        private bool TryAddInternal([NotNull] TKey key, TValue value, out TValue settedValue)
        {
            if (key == null)
            {
                throw new ArgumentNullException("key");
            }
            lock (_lockObj)
            {
                Evict();
                WeakReference<TValue> weakValue;
                if (_dictionary.TryGetValue(key, out weakValue))
                {
                    TValue exstingValue;
                    if (weakValue.TryGetTarget(out exstingValue))
                    {
                        settedValue = exstingValue;
                        return false;
                    }
                }
                _dictionary[key] = new WeakReference<TValue>(value);
                settedValue = value;
                return true;
            }
        }

        public bool TryGetValue(TKey key, out TValue value)
        {
            if (key == null)
            {
                throw new ArgumentNullException("key");
            }
            lock (_lockObj)
            {
                Evict();
                WeakReference<TValue> weakValue;
                if (_dictionary.TryGetValue(key, out weakValue))
                {
                    if (weakValue.TryGetTarget(out value))
                    {
                        return true;
                    }
                }
            }
            value = default(TValue);
            return false;
        }

        /// <summary>
        /// Adds a key/value pair to the ConcurrentDictionary&lt;TKey, TValue&gt; if the key does not already exist.
        /// </summary>
        /// <param name="key">The key of the element to add.</param>
        /// <param name="valueFactory">The function used to generate a value for the key</param>
        /// <returns>
        /// The value for the key. This will be either the existing value for the key if the key is already in the dictionary, or the new value if the key was not in the dictionary.
        /// </returns>
        /// <exception cref="T:System.ArgumentNullException">
        ///   <paramref name="valueFactory" /> is a null reference.
        ///   </exception>
        public TValue GetOrAdd([NotNull] TKey key, [NotNull] Func<TKey, TValue> valueFactory)
        {
            if (key == null)
            {
                throw new ArgumentNullException("key");
            }
            if (valueFactory == null)
            {
                throw new ArgumentNullException("valueFactory");
            }
            TValue value;
            if (TryGetValue(key, out value))
            {
                return value;
            }
            value = valueFactory(key);
            TValue settedValue;
            TryAddInternal(key, value, out settedValue);
            return settedValue;
        }

        public bool TryRemove([NotNull] TKey key)
        {
            if (key == null)
            {
                throw new ArgumentNullException("key");
            }
            lock (_lockObj)
            {
                Evict();
                WeakReference<TValue> weakValue;
                if (_dictionary.TryGetValue(key, out weakValue))
                {
                    bool isLive = false;
                    TValue value;
                    if (weakValue.TryGetTarget(out value))
                    {
                        isLive = true;
                    }
                    _dictionary.Remove(key);
                    return isLive;
                }
                return false;
            }
        }

        public void Clear()
        {
            lock (_lockObj)
            {
                _dictionary.Clear();
            }
        }

        private void Evict()
        {
            lock (_lockObj)
            {
                var removeKeys = new List<TKey>();
                foreach (var pair in _dictionary)
                {
                    TValue value;
                    if (!pair.Value.TryGetTarget(out value))
                    {
                        removeKeys.Add(pair.Key);
                    }
                }
                foreach (var key in removeKeys)
                {
                    _dictionary.Remove (key);
                }
            }
        }
    }
}
