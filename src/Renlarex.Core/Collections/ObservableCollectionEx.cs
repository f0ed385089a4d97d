using System;
using Renlarex.Core.ComponentModel;
using Renlarex.Core.Tools;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Collections.Specialized;
using System.ComponentModel;
using System.Linq;
using JetBrains.Annotations;

namespace Renlarex.Core.Collections
{
    /// <summary>
    /// Represents a dynamic data collection that provides notifications when items get added, removed, when the whole list is refreshed
    /// and allows for controlling of notification supression (delayed notifications).
    /// </summary>
    /// <typeparam name="T"></typeparam>
    [Serializable]
    public class ObservableCollectionEx<T> : ObservableCollection<T>
    {
        private bool _notificationSupressed;
        private SimpleLambdaCountMonitor _supressNotificationMonitor;

        /// <summary>
        ///Gets the number of elements actually contained in the System.Collections.ObjectModel.ObservableCollection`1.
        /// </summary>
        /// <returns>The number of elements actually contained in the
        ///System.Collections.ObjectModel.ObservableCollection`1.</returns>
        [LocalizableDisplayName(typeof(ObservableCollectionEx<>),"DisplayNameCount")]
        public new int Count
        {
            get { return base.Count; }
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="ObservableCollectionEx{T}"/> class.
        /// </summary>
        public ObservableCollectionEx()
        {
            InitializeSupressEndMonitor();
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="ObservableCollectionEx{T}"/> class 
        /// that contains elements copied from the specified list.
        /// </summary>
        /// <param name="list">The list from which the elements are copied.</param>
        public ObservableCollectionEx(List<T> list)
            : base(list)
        {
            InitializeSupressEndMonitor();
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="ObservableCollectionEx{T}"/> class that 
        /// contains elements copied from the specified collection.
        /// </summary>
        /// <param name="collection">The collection from which the elements are copied.</param>
        public ObservableCollectionEx(IEnumerable<T> collection)
            : base(collection)
        {
            InitializeSupressEndMonitor();
        }

        /// <summary>
        /// Adds the elements of the specified collection to the end of the <see cref="ObservableCollectionEx{T}"/>.
        /// </summary>
        /// <param name="items">The collection whose elements should be added to the end of the <see cref="ObservableCollectionEx{T}"/>.
        /// The collection itself cannot be null, but it can contain elements that are null, if type T is a reference type.
        /// </param>
        /// <exception cref="ArgumentNullException">Collection is null.</exception>
        public void AddRange([NotNull] IEnumerable<T> items)
        {
            InsertRange(Count, items);
        }

        /// <summary>
        /// Inserts the elements of a collection into the <see cref="ObservableCollectionEx{T}"/> at the specified index.
        /// </summary>
        /// <param name="index">The zero-based index at which the new elements should be inserted.</param>
        /// <param name="items">The collection whose elements should be inserted into the <see cref="ObservableCollectionEx{T}"/>. 
        /// The collection itself cannot be null, but it can contain elements that are null, if type T is a reference type.</param>
        /// <exception cref="ArgumentNullException">Items is null.</exception>
        /// <exception cref="ArgumentOutOfRangeException">Index is greater than Count.</exception>
        /// <exception cref="NotSupportedException">The <see cref="ObservableCollectionEx{T}"/> is read-only.</exception>
        public void InsertRange(int index, [NotNull] IEnumerable<T> items)
        {
            if (items == null)
            {
                throw new ArgumentNullException("items");
            }

            CheckReentrancy();

            var itemsList = items.ToList ();

            Items.InsertRange(index, itemsList);
            OnCollectionChanged(itemsList.Count == 1
                ? new NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Add, (object)itemsList[0], index)
                : new NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Reset));
        }

        /// <summary>
        /// Suppreses all notifications if any, however even if notification are supressed they would be sent as soon as supression 
        /// would end. Supression ends once all callers have relased supression.
        /// </summary>
        /// <returns>Instance of <see cref="IDisposable"/> object, with which supression could be relaesed.</returns>
        public IDisposable SuppressNotifications()
        {
            return _supressNotificationMonitor.EnterWithSafeDisposable();
        }

        /// <summary>
        /// Raises notification that whole collection has changed.
        /// </summary>
        public void RaiseCollectionChanged()
        {
            OnCollectionChanged(new NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Reset));
        }

        /// <summary>
        /// Notifies anyone interested that collection has changed.
        /// </summary>
        /// <param name="e">The event containing details about modification.</param>
        protected override void OnCollectionChanged(NotifyCollectionChangedEventArgs e)
        {
            if(_supressNotificationMonitor.IsSet)
            {
                _notificationSupressed = true;
                return;
            }
            base.OnCollectionChanged(e);
        }

        private void InitializeSupressEndMonitor ()
        {
            _supressNotificationMonitor = new SimpleLambdaCountMonitor(null, SupressEnded);
        }

        private void SupressEnded()
        {
            if (_notificationSupressed)
            {
                _notificationSupressed = false;
                OnCollectionChanged(new NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Reset));
            }
        }

        /// <summary>
        /// Sorts the collection using default comparer.
        /// </summary>
        /// <typeparam name="TKey">The type to sort (generally a property).</typeparam>
        /// <param name="keySelector">The key selector (predicate) which determines the field to sort by.</param>
        /// <param name="direction">The direction of sort.</param>
        public void Sort<TKey>(Func<T, TKey> keySelector, ListSortDirection direction)
        {
            switch (direction)
            {
                case ListSortDirection.Ascending:
                    ApplySort(this.Items.OrderBy(keySelector));
                    break;
                case ListSortDirection.Descending:
                    ApplySort(this.Items.OrderByDescending(keySelector));
                    break;
            }
        }

        /// <summary>
        /// Sorts the collection using provided comparer.
        /// </summary>
        /// <typeparam name="TKey">The type to sort (generally a property).</typeparam>
        /// <param name="keySelector">The key selector (predicate) which determines the field to sort by.</param>
        /// <param name="comparer">The comparer to use for sorting the collection.</param>
        public void Sort<TKey>(Func<T, TKey> keySelector, IComparer<TKey> comparer)
        {
            this.ApplySort(this.Items.OrderBy(keySelector, comparer));
        }

        private void ApplySort(IEnumerable<T> sortedItems)
        {
            var sortedItemsList = sortedItems.ToList();

            foreach (var item in sortedItemsList)
            {
                var oldIndex = this.IndexOf(item);
                var newIndex = sortedItemsList.IndexOf(item);

                if (oldIndex != newIndex)
                {
                    this.Move(oldIndex, newIndex);
                }
            }
        }
    }
}
