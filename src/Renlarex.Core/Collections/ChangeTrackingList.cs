using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using JetBrains.Annotations;
using static System.EventArgs;

namespace Renlarex.Core.Collections
{
    /// <summary>
    /// Implementation of an IList&lt;T&gt; with change tracking.  
    /// </summary>
    public class ChangeTrackingList<T> : IList<T>, IChangeTracking
    {
        /// <summary>
        /// Current contents; _trackingStore holds the snapshot taken before the first change since
        /// tracking began or changes were last accepted or discarded, and stays null while there is
        /// nothing to compare against.
        /// </summary>
        private readonly List<T> _internal;

        private List<T> _trackingStore;

        private readonly IEqualityComparer<T> _comparer;

        /// <summary>
        /// Initializes a new instance of the ChangeTrackingList&lt;T&gt; class.
        /// </summary>
        /// <param name="comparer">Provides methods that can be compare 2 instances of T.</param>
        public ChangeTrackingList([NotNull] IEqualityComparer<T> comparer) : this(0, comparer)
        {
        }

        /// <summary>
        /// Initializes a new instance of the ChangeTrackingList&lt;T&gt; class.
        /// </summary>
        /// <param name="list">An existing enumerator to seed the collection.</param>
        /// <param name="comparer">Provides methods that can be compare 2 instances of T.</param>
        public ChangeTrackingList([CanBeNull] IEnumerable<T> list, [NotNull] IEqualityComparer<T> comparer) : this(0, comparer)
        {
            // A null seed gives an empty list; seeded items are never tracked as changes.
            if (list != null)
                _internal.AddRange(list);
        }

        /// <summary>
        /// Initializes a new instance of the ChangeTrackingList&lt;T&gt; class.
        /// </summary>
        /// <param name="capacity">Initial size of the underlying list.</param>
        /// <param name="comparer">Provides methods that can be compare 2 instances of T.</param>
        public ChangeTrackingList(int capacity, [NotNull] IEqualityComparer<T> comparer)
        {
            if (comparer == null)
            {
                throw new ArgumentNullException(nameof(comparer));
            }

            _comparer = comparer;

            _internal = new List<T>(capacity);
        }

        /// <summary>
        ///     Returns whether change tracking was activated.
        /// </summary>
        public bool ChangeTrackingActivated { get; private set; }

        /// <summary>
        /// Until this is called no snapshot is taken, so every edit leaves IsChanged false.
        /// </summary>
        public void ActivateChangeTracking()
        {
            ChangeTrackingActivated = true;
        }

        /// <summary>
        ///     Returns true if the current list differs from the original list.
        /// </summary>
        public bool IsChanged { get; private set; }

        public event EventHandler<EventArgs> IsChangedStatusChanged;

        /// <summary>
        ///     Gets or sets value indicating whether the object is in unit-test mode.
        /// </summary>
		[EditorBrowsable(EditorBrowsableState.Never)]
        public bool ChangeTrackingUnitTestMode
        {
            get; set;
        }

        /// <summary>
        ///     Takes the current state of the list and stores it as the original state.
        /// </summary>
        public void AcceptChanges()
        {
            // Dropping the snapshot makes the current contents the new baseline; the next edit
            // snapshots them again.
            _trackingStore = null;
            UpdateIsChanged();
        }

        public int Count
        {
            get { return _internal.Count; }
        }

        bool ICollection<T>.IsReadOnly
        {
            get { return false; }
        }

        public T this[int index]
        {
            get { return _internal[index]; }
            set
            {
                var item = _internal[index];

                // Setting an equal value still stores the new instance but takes no snapshot and
                // leaves IsChanged as it is.
                bool match = _comparer.Equals(item, value);

                if (match)
                {
                    _internal[index] = value;
                    return;
                }

                CreateTrackingStoreIfRequired();

                _internal[index] = value;

                UpdateIsChanged();
            }
        }

        /// <summary>
        ///     Returns the zero-based index of any items in the collection that do not have matches in the original list.
        /// </summary>
        public IEnumerable<int> GetChangedItemsIndexes()
        {
            // IsChanged true implies a snapshot exists, so _trackingStore is not null below.
            if (!IsChanged)
                yield break;

            var index = 0;

            // Positions are compared one to one, so an insert near the front reports every later
            // index. Example: original [a,b,c], current [x,a,b,c] yields 0,1,2,3.
            while (index < _internal.Count || index < _trackingStore.Count)
            {
                if (index >= _internal.Count || index >= _trackingStore.Count || !_comparer.Equals(_internal[index], _trackingStore[index]))
                    yield return index;
                index++;
            }
        }

        public void Add(T item)
        {
            Insert(Count, item);
        }

        public void AddRange(IEnumerable<T> items)
        {
            InsertRange(Count, items);
        }

        public void Insert(int index, T item)
        {
            CreateTrackingStoreIfRequired();

            _internal.Insert(index, item);

            UpdateIsChanged();
        }

        public void InsertRange(int index, IEnumerable<T> items)
        {
            CreateTrackingStoreIfRequired();

            _internal.InsertRange(index, items);

            UpdateIsChanged();
        }

        public bool Remove(T item)
        {
            var index = IndexOf(item);

            if (index >= 0)
            {
                RemoveAt(index);
                return true;
            }

            return false;
        }

        public void RemoveAt(int index)
        {
            CreateTrackingStoreIfRequired();

            _internal.RemoveAt(index);

            UpdateIsChanged();
        }

        public void RemoveRange(int index, int count)
        {
            CreateTrackingStoreIfRequired();

            _internal.RemoveRange(index, count);

            UpdateIsChanged();
        }

        public void Clear()
        {
            CreateTrackingStoreIfRequired();

            _internal.Clear();

            UpdateIsChanged();
        }

        public void CopyTo(T[] array, int arrayIndex)
        {
            _internal.CopyTo(array, arrayIndex);
        }

        public bool Contains(T item)
        {
            return _internal.Contains(item, _comparer);
        }

        /// <summary>
        /// Uses the supplied comparer so Remove and Contains agree with how changes are detected.
        /// </summary>
        public int IndexOf(T item)
        {
            // CANNOT USE THE INTERNAL's IndexOf - it does not take an IEqualityComparer <T>

            for (var i = 0; i < _internal.Count; i++)
                if (_comparer.Equals(_internal[i], item))
                    return i;

            return -1;
        }

        public int FindIndex([NotNull] [InstantHandle] Predicate<T> match)
        {
            return _internal.FindIndex(match);
        }

        public int FindIndex(int startIndex, [NotNull] [InstantHandle] Predicate<T> match)
        {
            return _internal.FindIndex(startIndex, match);
        }

        public int FindIndex(int startIndex, int count, [NotNull] [InstantHandle] Predicate<T> match)
        {
            return _internal.FindIndex(startIndex, count, match);
        }

        #region IEnumerable Members

        public IEnumerator<T> GetEnumerator()
        {
            return _internal.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return _internal.GetEnumerator();
        }

        #endregion

        /// <summary>
        /// Without a snapshot there is nothing to revert, and the list is left as it is.
        /// </summary>
        public void DiscardChanges()
        {
            if (_trackingStore == null)
                return;

            // Restore to the stupid list
            _internal.Clear();
            _internal.AddRange(_trackingStore);

            _trackingStore = null;

            UpdateIsChanged();
        }

        /// <summary>
        /// Copies the list at most once per baseline, so repeated edits compare against the state
        /// before the first of them.
        /// </summary>
        private void CreateTrackingStoreIfRequired()
        {
            if (ChangeTrackingActivated && _trackingStore == null)
                _trackingStore = _internal.ToList();
        }

        /// <summary>
        /// A list edited back to its original contents counts as unchanged again, though the
        /// snapshot is kept. The event fires only when the value actually flips.
        /// </summary>
        private void UpdateIsChanged()
        {
            bool oldValue = IsChanged;

            if (_trackingStore == null)
                IsChanged = false;
            else if (_trackingStore.Count != _internal.Count)
                IsChanged = true;
            else
            {
                var changed = false;
                for (var i = 0; i < _trackingStore.Count; i++)
                {
                    if ( _comparer.Equals(_trackingStore[i], _internal[i]) == false )
                    {
                        changed = true;
                        break;
                    }
                }

                IsChanged = changed;
            }

            if (oldValue != IsChanged)
                OnIsChangedStatusChanged();
        }

        protected virtual void OnIsChangedStatusChanged()
        {
            IsChangedStatusChanged?.Invoke(this, Empty);
        }
    }

}
