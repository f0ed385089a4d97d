/*
 * Keeps key-value pairs in a hash dictionary for lookup and in a parallel key list for order, so
 * every change that adds or removes a key must update both. Access by position reads the key list
 * first and then looks the value up by key. Key order changes only when a new key is appended or
 * an existing key is removed.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace Renlarex.Core.Collections
{
    /// <summary>
    /// Dictionary that keeps its entries in insertion order; entries are reached by key or by
    /// zero-based position, and Keys and Values enumerate in that order.
    /// </summary>
    [Serializable]
    public class GenericOrderedDictionary<TKey, TValue> : IDictionary<TKey, TValue>
    {
        /// <summary>
        /// Holds the values; _keys holds each key once, in the order it was first added.
        /// </summary>
        private readonly Dictionary<TKey, TValue> _dictionary;
        private readonly List<TKey> _keys = new List<TKey>();

        public GenericOrderedDictionary()
        {
            _dictionary = new Dictionary<TKey, TValue>();
        }

        public GenericOrderedDictionary(IEqualityComparer<TKey> comparer)
        {
            _dictionary = new Dictionary<TKey, TValue>(comparer);
        }

        public int Count => _keys.Count;

        public bool IsReadOnly => false;

        public ICollection<TKey> Keys => _keys.AsReadOnly();

        /// <summary>
        /// Builds a snapshot list when called, so later changes do not show in it; Keys instead
        /// wraps the live key list.
        /// </summary>
        public ICollection<TValue> Values => _keys.Select(key => _dictionary[key]).ToList().AsReadOnly();

        public TValue this[TKey key]
        {
            get { return _dictionary[key]; }
            // Assigning to an existing key replaces its value in place, and a new key is appended.
            // Example: with keys a, b, this["a"] = 5 keeps the order a, b, while this["c"] = 1
            // makes it a, b, c.
            set
            {
                if (!_dictionary.ContainsKey(key))
                {
                    _keys.Add(key);
                }

                _dictionary[key] = value;
            }
        }

        public TValue this[int index]
        {
            // Gets a value by position. Example: after adding a, b, c and removing b, this[1]
            // gives the value of c.
            get { return _dictionary[_keys[index]]; }
        }

        public void Add(TKey key, TValue value)
        {
            // Dictionary.Add throws on a duplicate key before the key list is touched, so the two
            // stay in step.
            _dictionary.Add(key, value);
            _keys.Add(key);
        }

        public bool ContainsKey(TKey key)
        {
            return _dictionary.ContainsKey(key);
        }

        public bool TryGetValue(TKey key, out TValue value)
        {
            return _dictionary.TryGetValue(key, out value);
        }

        public bool Remove(TKey key)
        {
            if (!_dictionary.Remove(key))
            {
                return false;
            }

            // List.Remove searches linearly, so each removal takes time in proportion to Count.
            _keys.Remove(key);
            return true;
        }

        public void RemoveAt(int index)
        {
            TKey key = _keys[index];
            _keys.RemoveAt(index);
            _dictionary.Remove(key);
        }

        public void Clear()
        {
            _dictionary.Clear();
            _keys.Clear();
        }

        public IEnumerator<KeyValuePair<TKey, TValue>> GetEnumerator()
        {
            // Enumeration runs lazily over the key list, so changing the dictionary while
            // enumerating makes the List enumerator throw.
            return _keys.Select(key => new KeyValuePair<TKey, TValue>(key, _dictionary[key])).GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }

        void ICollection<KeyValuePair<TKey, TValue>>.Add(KeyValuePair<TKey, TValue> item)
        {
            Add(item.Key, item.Value);
        }

        bool ICollection<KeyValuePair<TKey, TValue>>.Contains(KeyValuePair<TKey, TValue> item)
        {
            return ((ICollection<KeyValuePair<TKey, TValue>>)_dictionary).Contains(item);
        }

        void ICollection<KeyValuePair<TKey, TValue>>.CopyTo(KeyValuePair<TKey, TValue>[] array, int arrayIndex)
        {
            foreach (var item in this)
            {
                array[arrayIndex++] = item;
            }
        }

        bool ICollection<KeyValuePair<TKey, TValue>>.Remove(KeyValuePair<TKey, TValue> item)
        {
            // Removes the entry only when both key and value match; the value is compared the way
            // Dictionary's ICollection Contains compares it.
            return ((ICollection<KeyValuePair<TKey, TValue>>)this).Contains(item) && Remove(item.Key);
        }
    }
}
