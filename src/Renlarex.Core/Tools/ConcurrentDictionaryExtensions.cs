/*
 * Adds key-only and key-and-value removal to ConcurrentDictionary.
 */
using JetBrains.Annotations;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;

namespace Renlarex.Core.Tools
{
    [PublicAPI]
    public static class ConcurrentDictionaryExtensions
    {
        public static bool TryRemove<TKey, TValue>([NotNull] this ConcurrentDictionary<TKey, TValue> @this, [NotNull] TKey key)
        {
            if (@this == null)
                throw new ArgumentNullException(nameof(@this));

            TValue valueOfItemToRemove;
            // Discards the removed value for callers that only need to know whether the key was
            // removed.
            return @this.TryRemove(key, out valueOfItemToRemove);
        }


        public static bool TryRemoveExpectedValue<TKey, TValue>([NotNull] this ConcurrentDictionary<TKey, TValue> @this, [NotNull] TKey key, [CanBeNull] TValue expectedValue)
        {
            if (@this == null)
                throw new ArgumentNullException(nameof(@this));

            // The explicit ICollection removal removes the entry only when both key and value
            // match, as one atomic step, so an entry whose value was replaced concurrently stays
            // in place.
            return ((ICollection<KeyValuePair<TKey, TValue>>)@this).Remove(new KeyValuePair<TKey, TValue>(key, expectedValue));
        }
    }
}
