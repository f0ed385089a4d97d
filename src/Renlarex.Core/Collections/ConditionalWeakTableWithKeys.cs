/*
 * Pairs a ConditionalWeakTable, which keeps each value alive only as long as its key, with a side
 * list of weak references to the keys so that live keys can be listed. Values go only through the
 * table; the list just records keys. It is guarded by a lock on the list itself, and every method
 * that scans it prunes collected entries. GetValue adds a key to the list, Remove drops it, and
 * enumeration walks a snapshot of the list, looking each key up in the table.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using JetBrains.Annotations;

namespace Renlarex.Core.Collections
{
    /// <summary>
    /// Represents conditional weak table of type &lt;TKey, TValue&gt; with ability to enumerate contained weakly bound keys of type TKey.
    /// </summary>
    /// <typeparam name="TKey">The key.</typeparam>
    /// <typeparam name="TValue">The value.</typeparam>
    public class ConditionalWeakTableWithKeys<TKey, TValue> : IEnumerable<KeyValuePair<TKey, TValue>> where TKey : class where TValue: class
    {
        private readonly ConditionalWeakTable<TKey, TValue> _table = new ConditionalWeakTable<TKey, TValue>();
        /// <summary>
        /// Holds keys weakly, so listing them never keeps one alive; dead references stay until the
        /// next scan prunes them.
        /// </summary>
        private readonly List<WeakReference<TKey>> _keys = new List<WeakReference<TKey>>();

        /// <summary>
        /// Gets the list of weakly reachable keys.
        /// Returned collection is a copy of underlying one, but list will contain references to actual object. 
        /// Be aware that using it may leak objects.        
        /// </summary>
        /// <value>
        /// The keys.
        /// </value>
        [NotNull]
        public List<TKey> Keys
        {
            get
            {
                var keys = new List<TKey>(_keys.Count);
                lock (_keys)
                {
                    for (int i = 0; i < _keys.Count; i++)
                    {
                        TKey key;
                        if (_keys[i].TryGetTarget(out key))
                        {
                            keys.Add(key);
                        }
                        else
                        {
                            // Decrementing i makes the loop revisit this slot, which now holds the
                            // next element: for [A, dead, B], removing at 1 sets i to 0, the loop
                            // steps to 1 and reads B.
                            _keys.RemoveAt(i--);
                        }
                    }
                }
                return keys;
            }
        }

        public TValue GetValue([NotNull] TKey key, [NotNull, InstantHandle] ConditionalWeakTable<TKey, TValue>.CreateValueCallback createValue)
        {
            // The table call runs outside the lock and the list is updated afterwards, so another
            // thread can find the value in the table before the key appears in Keys.
            var value = _table.GetValue(key, createValue);

            lock (_keys)
            {
                bool exist = false;
                for (int i = 0; i < _keys.Count; i++)
                {
                    TKey inKey;
                    if (_keys[i].TryGetTarget(out inKey))
                    {
                        // TKey is only constrained to class, so this compares references; the loop
                        // keeps going after a match so that it also prunes every dead entry.
                        exist |= inKey == key;
                    }
                    else
                    {
                        _keys.RemoveAt(i--);
                    }
                }

                if (!exist)
                {
                    _keys.Add(new WeakReference<TKey>(key));    
                }
            }

            return value;
        }

        public bool TryGetValue([NotNull] TKey key, out TValue value)
        {
            var result = _table.TryGetValue(key, out value);
            // Pruning runs on every lookup, whether or not the key was found.
            CleanKeysCollection();
            return result;
        }

        public void Remove([NotNull] TKey key)
        {
            // Drops every list entry for this key, plus any dead ones, before the table entry is
            // removed.
            CleanKeysCollection(key);
            _table.Remove(key);
        }

        public void InternalCleanup()
        {
            CleanKeysCollection();
        }

        public IEnumerator<KeyValuePair<TKey, TValue>> GetEnumerator()
        {
            // Walks a snapshot from Keys, so the list lock is not held while yielding; a key whose
            // table entry was removed in the meantime is skipped.
            foreach (var key in Keys)
            {
                TValue value;
                if (_table.TryGetValue(key, out value))
                {
                    yield return new KeyValuePair<TKey, TValue>(key, value);
                }
            }
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }

        private void CleanKeysCollection([CanBeNull] TKey removeKey = null)
        {
            lock (_keys)
            {
                for (int i = 0; i < _keys.Count; i++)
                {
                    TKey inKey;
                    if (!_keys[i].TryGetTarget(out inKey))
                    {
                        _keys.RemoveAt(i--);
                        continue;
                    }
                    // With the default null argument this never matches, because a live reference
                    // yields a non-null target, so only dead entries are removed.
                    if (inKey == removeKey)
                    {
                        _keys.RemoveAt(i--);
                    }
                }
            }
        }
    }
}
