/*
 * Keyed collection whose key for each item comes from a delegate given at construction, with an
 * optional key comparer; AddRange adds items one by one, so a duplicate key throws partway through
 * and leaves the earlier items in place.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;

namespace Renlarex.Core.Collections
{
    [Serializable]
    public class DelegatingKeyedCollection<TKey, TItem> : KeyedCollection<TKey, TItem>
    {
        private readonly Func<TItem, TKey> _getKeyDelegate;

        public DelegatingKeyedCollection(Func<TItem, TKey> getKeyDelegate)
        {
            _getKeyDelegate = getKeyDelegate;
        }

        public DelegatingKeyedCollection(Func<TItem, TKey> getKeyDelegate, IEqualityComparer<TKey> comparer) : base(comparer)
        {
            _getKeyDelegate = getKeyDelegate;
        }

        protected override TKey GetKeyForItem(TItem item)
        {
            return _getKeyDelegate(item);
        }

        public void AddRange(IEnumerable<TItem> items)
        {
            foreach (var item in items)
            {
                Add(item);
            }
        }
    }
}
