/*
 * Adds in-place sorting and property-based searching to a keyed collection. Both work directly on
 * the backing List<TItem> exposed by Items, so sorting reorders positions while key lookups keep
 * working, since those map keys to items rather than to indexes. Sorting uses either a sort value
 * per item, which is the key unless a subclass overrides GetSortValueForItem, or a property named
 * by string. Searches build predicates that read property values through property descriptors and
 * test them with PredicateValueComparer.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;

namespace Renlarex.Core.Collections
{
    public abstract class SortableKeyedCollection<TKey, TItem> : KeyedCollection<TKey, TItem>
    {
        #region constructors

        protected SortableKeyedCollection()
        {
        }

        protected SortableKeyedCollection(IEqualityComparer<TKey> comparer) : base(comparer)
        {

        }

        #endregion constructors

        #region private methods

        /// <summary>
        /// Defaults to the item's key; subclasses override it to sort on some other value through
        /// Sort(ListSortDirection).
        /// </summary>
        protected virtual object GetSortValueForItem(TItem item)
        {
            return GetKeyForItem(item);
        }

        #endregion

        public void Sort(ListSortDirection direction)
        {
            ((List<TItem>)Items).Sort(new KeyComparer(direction, GetSortValueForItem));
        }

        public void Sort(string propertyName, ListSortDirection direction)
        {
            ((List<TItem>)Items).Sort(new PropertyComparer<TItem>(PropertyDescriptorHelper.GetPropertyDescriptor(typeof(TItem), propertyName), direction));
        }

        private class KeyComparer : IComparer<TItem>
        {
            private readonly int _invert;

            private readonly GetSortValueDelegate _getSortValue;

            public KeyComparer(ListSortDirection direction, GetSortValueDelegate getSortValue)
            {
                // The sign multiplier: comparing sort values 3 and 5 gives a negative result in
                // ascending order, which times -1 becomes positive for descending, so 5 then sorts
                // first.
                _invert = direction == ListSortDirection.Ascending ? 1 : -1;
                _getSortValue = getSortValue;
            }

            public int Compare(TItem x, TItem y)
            {
                var itemXkey = _getSortValue(x);

                var itemYkey = _getSortValue(y);

                // Values that are not IComparable fall back to an ordinal comparison of their
                // ToString text; a null sort value on the left takes this path and sorts as a
                // null string.
                if (itemXkey is IComparable sorter)
                    return sorter.CompareTo(itemYkey)*_invert;

                return string.Compare(itemXkey?.ToString(), itemYkey?.ToString(), StringComparison.Ordinal)*_invert;
            }
        }

        private delegate object GetSortValueDelegate(TItem item);

        /// <summary>
        /// Returns an array of every item whose named property equals key, or an empty array when
        /// none match.
        /// </summary>
        public TItem[] FindAll(string propertyName, object key)
        {
            return ((List<TItem>)Items).FindAll(CompareByProperty(PropertyDescriptorHelper.GetPropertyDescriptor(typeof(TItem), propertyName), key)).ToArray();
        }

        public TItem[] FindAll(PredicatePropertyCollection clause)
        {
            return ((List<TItem>)Items).FindAll(CompareByProperty(clause)).ToArray();
        }

        public TItem FindFirst(string propertyName, object key)
        {
            // List.Find returns default(TItem) when no item matches, which is null for reference
            // types.
            return ((List<TItem>)Items).Find(CompareByProperty(PropertyDescriptorHelper.GetPropertyDescriptor(typeof(TItem), propertyName), key));
        }

        public TItem FindFirst(PredicatePropertyCollection clause)
        {
            return ((List<TItem>)Items).Find(CompareByProperty(clause));
        }

        private static Predicate<TItem> CompareByProperty(PredicatePropertyCollection clause)
        {
            // Descriptors are resolved once, when the predicate is built, in the same order as the
            // clause entries, so descriptors[i] pairs with clause[i].
            var descriptors = PropertyDescriptorHelper.GetPropertyDescriptors(typeof(TItem), clause);

            // Not pretty, but this is the only performance critical point
            return delegate(TItem item)
            {
                for (int i = 0, total = clause.Count; i < total; i++) // for performance
                {
                    // Every clause entry must hold: the first failing comparison rejects the item
                    // without testing the rest, and an empty clause accepts every item.
                    if (!PredicateValueComparer.Compare(descriptors[i].GetValue(item), clause[i].Value, clause[i].ComparisonOperator, ComparisonNullHandlingType.NullFails))
                        return false;
                }
                return true;
            };
        }

        private static Predicate<TItem> CompareByProperty(PropertyDescriptor prop, object key)
        {
            return delegate(TItem item)
            {
                return PredicateValueComparer.Compare(prop.GetValue(item), key, ComparisonOperatorType.Equal, ComparisonNullHandlingType.NullFails);
            };
        }
    }    
}
