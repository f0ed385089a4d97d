/*
 * An ObservableCollection that can be reordered by a key selector, raising one move notification
 * per displaced item instead of rebuilding the list.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Collections.Specialized;
using System.ComponentModel;
using System.Linq;
using Renlarex.Core.ComponentModel;

namespace Renlarex.Core.Collections
{
    [Serializable]
    [Obsolete("Use ObservableCollectionEx<T>")]
    public class SortableObservableCollection<T> : ObservableCollection<T>
    {
        #region constructors

        public SortableObservableCollection()
        {
        }

        public SortableObservableCollection(List<T> list) : base(list)
        {
        }

        public SortableObservableCollection(IEnumerable<T> collection) : base(collection)
        {
        }

        #endregion

        [LocalizableDisplayName(typeof (SortableObservableCollection<>), "DisplayNameCount")]
        public new int Count
        {
            get { return base.Count; }
        }

        public void Sort<TKey>(Func<T, TKey> keySelector, ListSortDirection direction)
        {
            // A direction outside the two enum values matches no case and leaves the order
            // unchanged.
            switch (direction)
            {
                case ListSortDirection.Ascending:
                    {
                        ApplySort(Items.OrderBy(keySelector));
                        break;
                    }
                case ListSortDirection.Descending:
                    {
                        ApplySort(Items.OrderByDescending(keySelector));
                        break;
                    }
            }
        }

        public void RaiseCollectionChanged()
        {
            // A Reset notification tells listeners to reread the whole collection.
            OnCollectionChanged(new NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Reset));
        }

        public void Sort<TKey>(Func<T, TKey> keySelector, IComparer<TKey> comparer)
        {
            ApplySort(Items.OrderBy(keySelector, comparer));
        }

        private void ApplySort(IEnumerable<T> sortedItems)
        {
            // The sorted sequence is materialized first because it is built lazily over Items,
            // which Move changes during the loop.
            var sortedItemsList = sortedItems.ToList();

            foreach (var item in sortedItemsList)
            {
                // Example: [C, A, B] sorted ascending becomes [A, B, C]; A moves from 1 to 0
                // giving [A, C, B], B moves from 2 to 1 giving [A, B, C], and C already sits at 2.
                int oldIndex = base.IndexOf(item);
                int newIndex = sortedItemsList.IndexOf(item);

                if (oldIndex != newIndex)
                    Move(oldIndex, newIndex);
            }
        }
    }
}
