/*
 * Holds a list of data containers that reports structural changes as collection events and feeds
 * an IsChanged flag up the tree. Every tracked change runs in the same order: CollectionChanging,
 * record the original list, change the items and their Parent, reevaluate IsChanged, then
 * CollectionChanged. Discarding changes rolls the list back to the recorded copy, and accepting
 * changes drops that copy. Synchronization copies another set into this one position by position
 * through the same tracked paths. The typed subclass converts stored items to its own item type
 * when they are read.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.ComponentModel;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Text;
using System.Xml;
using System.Xml.Schema;
using System.Xml.Serialization;
using JetBrains.Annotations;
using Renlarex.Core.Tools;

namespace Renlarex.Core.Data
{
    /// <summary>
    /// A list of <see cref="DataContainer"/> items that takes part in the change tracking of the
    /// data container tree (<see cref="DataContainerElementType.List"/>). With TrackListItems in
    /// effect the first add, remove or move stores the original item list; the set is changed
    /// while that list is kept or while any item is changed. Like <see cref="DataContainer"/>,
    /// all state is kept in one holder that <see cref="CreateFrom"/> shares.
    /// </summary>
    [Serializable]
    [XmlRoot("datacontainerset")]
    public class DataContainerSet : AnnotatableObject, IDataContainerElement, IList, INotifyCollectionChanged, INotifyPropertyChanged, IXmlSerializable
    {
        /// <summary>
        /// Event handlers live in the holder too, so a handler subscribed through one wrapper also
        /// fires for changes made through another wrapper over the same holder. The sender is then
        /// the wrapper that made the change.
        /// </summary>
        private class DataContainerSetFields
        {
            [NotNull]
            public readonly List<DataContainer> Items = new List<DataContainer>();
            /// <summary>
            /// Null until the first tracked change. It is set back to null when the list again
            /// matches it or when changes are accepted.
            /// </summary>
            [CanBeNull]
            public List<DataContainer> OriginalItems;

            [CanBeNull]
            public IDataContainerElement Parent;

            /// <summary>
            /// With this flag and a parent, the effective mode comes from the parent. Without a
            /// parent, the stored flags themselves are the effective mode.
            /// </summary>
            public ChangeTrackingModeFlags ChangeTrackingMode = ChangeTrackingModeFlags.UseParentTrackingMode;
            /// <summary>
            /// Caches the effective mode; null means recompute. It is cleared when Parent or
            /// ChangeTrackingMode changes.
            /// </summary>
            public ChangeTrackingModeFlags? ChangeTrackingModeCache;
            public bool IsChanged;

            public EventHandler<EventArgs> IsChangedStateChangedEvent;
            public PropertyChangedEventHandler PropertyChangedEvent;
            public NotifyCollectionChangingEventHandler CollectionChangingEvent;
            public NotifyCollectionChangedEventHandler CollectionChangedEvent;
        }

        /// <summary>
        /// Not readonly, because CreateFrom swaps in another set's holder.
        /// </summary>
        [NotNull]
        private DataContainerSetFields _this = new DataContainerSetFields();

        #region Creation

        public DataContainerSet()
        {
        }

        /// <summary>
        /// Makes a wrapper over an existing set's state. The typed subclass uses this to view an
        /// untyped set as typed.
        /// </summary>
        protected DataContainerSet(IDataContainerElement element)
        {
            CreateFrom(element);
        }

        #endregion

        #region Events

        public event EventHandler<EventArgs> IsChangedStateChanged
        {
            add { _this.IsChangedStateChangedEvent += value; }
            remove { _this.IsChangedStateChangedEvent -= value; }
        }

        public event PropertyChangedEventHandler PropertyChanged
        {
            add { _this.PropertyChangedEvent += value; }
            remove { _this.PropertyChangedEvent -= value; }
        }

        public event NotifyCollectionChangingEventHandler CollectionChanging
        {
            add { _this.CollectionChangingEvent += value; }
            remove { _this.CollectionChangingEvent -= value; }
        }

        public event NotifyCollectionChangedEventHandler CollectionChanged
        {
            add { _this.CollectionChangedEvent += value; }
            remove { _this.CollectionChangedEvent -= value; }
        }

        [NotifyPropertyChangedInvocator]
        protected virtual void OnNotifyPropertyChanged([CallerMemberName] string info = null)
        {
            _this.PropertyChangedEvent?.Invoke(this, new PropertyChangedEventArgs(info));
        }

        /// <summary>
        /// Raised before anything changes, and before the original list is recorded, so handlers
        /// still see the old list.
        /// </summary>
        protected virtual void OnCollectionChanging()
        {
            _this.CollectionChangingEvent?.Invoke(this, new NotifyCollectionChangingEventArgs());
        }

        /// <summary>
        /// After the collection event, raises change notifications for Count and for the indexer
        /// under its conventional binding name.
        /// </summary>
        protected virtual void OnCollectionChanged(NotifyCollectionChangedEventArgs e)
        {
            _this.CollectionChangedEvent?.Invoke(this, e);
            OnNotifyPropertyChanged(nameof(Count));
            OnNotifyPropertyChanged("Item[]");
        }

        #endregion

        #region Element properties

        public DataContainerElementType ElementType
        {
            get { return DataContainerElementType.List; }
        }

        public IDataContainerElement Parent
        {
            get { return _this.Parent; }
            set
            {
                // Interface operands, so this compares references. Setting the same parent does
                // nothing.
                if (Parent != value)
                {
                    // The effective tracking mode may come from the parent, so the cache of this
                    // set and of its items is dropped.
                    _this.Parent = value;
                    ((IDataContainerElement)this).InvalidateChangeTrackingModeCache();
                    OnNotifyPropertyChanged();
                }
            }
        }

        public ChangeTrackingModeFlags ChangeTrackingMode
        {
            get { return _this.ChangeTrackingMode; }
            set
            {
                if (ChangeTrackingMode != value)
                {
                    _this.ChangeTrackingMode = value;
                    ((IDataContainerElement)this).InvalidateChangeTrackingModeCache();
                    OnNotifyPropertyChanged();
                }
            }
        }

        public bool IsChanged
        {
            get { return _this.IsChanged; }
            // Only a real transition calls OnIsChangedStateChanged, which passes the change on to
            // the parent and to listeners.
            private set
            {
                if (IsChanged != value)
                {
                    _this.IsChanged = value;
                    OnIsChangedStateChanged();
                }
            }
        }

        #endregion

        #region List access

        public int Count
        {
            get { return _this.Items.Count; }
        }

        /// <summary>
        /// The items in their stored form.
        /// </summary>
        protected IList<DataContainer> InnerItems
        {
            get { return _this.Items; }
        }

        /// <summary>
        /// Goes through the virtual GetItem and SetItem, so typed sets convert items and every set
        /// tracks replacements.
        /// </summary>
        public DataContainer this[int index]
        {
            get { return GetItem(index); }
            set { SetItem(index, value); }
        }

        /// <summary>
        /// Gives the stored item; typed sets override this to convert it.
        /// </summary>
        protected virtual DataContainer GetItem(int index)
        {
            return _this.Items[index];
        }

        /// <summary>
        /// Creates an empty item for reading; typed sets create their item type.
        /// </summary>
        protected virtual DataContainer CreateItem()
        {
            return new DataContainer();
        }

        /// <summary>
        /// The first item with this key value, or null.
        /// </summary>
        [CanBeNull]
        public DataContainer TryGetItem(string keyValue)
        {
            var index = IndexOfKey(keyValue);
            // Uses GetItem so that a typed set hands back its converted item.
            return index < 0 ? null : GetItem(index);
        }

        public int IndexOfKey(string keyValue)
        {
            // Returns the first match by ordinal string equality on KeyValue. Example: with keys
            // "a", "b", "a", IndexOfKey("a") is 0. A null keyValue matches an item whose KeyValue
            // is null.
            return _this.Items.FindIndex(item => item.KeyValue == keyValue);
        }

        public bool ContainsKey(string keyValue)
        {
            return IndexOfKey(keyValue) >= 0;
        }

        public void Add(DataContainer item)
        {
            // Appending means inserting at Count, so this raises the same events as Insert.
            InsertItem(_this.Items.Count, item);
        }

        public void Insert(int index, DataContainer item)
        {
            InsertItem(index, item);
        }

        public bool Remove(DataContainer item)
        {
            // Matching goes through IndexOf, so another wrapper of a stored item is found too.
            var index = IndexOf(item);
            if (index < 0)
                return false;
            RemoveItem(index);
            return true;
        }

        /// <summary>
        /// Removes the first item with this key value.
        /// </summary>
        public bool Remove(string keyValue)
        {
            var index = IndexOfKey(keyValue);
            if (index < 0)
                return false;
            RemoveItem(index);
            return true;
        }

        public void RemoveAt(int index)
        {
            RemoveItem(index);
        }

        public int IndexOf(DataContainer item)
        {
            for (var i = 0; i < _this.Items.Count; i++)
            {
                // Compares with DataContainer.DataContainerElementReferenceEquals, the same test
                // SetItem and synchronization use to recognise an item held in another form,
                // rather than Equals.
                if (DataContainer.DataContainerElementReferenceEquals(_this.Items[i], item))
                    return i;
            }
            return -1;
        }

        public bool Contains(DataContainer item)
        {
            return IndexOf(item) >= 0;
        }

        public void Move(int oldIndex, int newIndex)
        {
            // Moving to the same index raises no events and records nothing.
            if (oldIndex == newIndex)
                return;
            OnCollectionChanging();
            RecordOriginalItems();
            var item = _this.Items[oldIndex];
            _this.Items.RemoveAt(oldIndex);
            // newIndex is the position in the final list. Example: [A,B,C] with Move(0,2) gives
            // [B,C] after the removal and [B,C,A] after the insert.
            _this.Items.Insert(newIndex, item);
            ((IDataContainerElement)this).ReevaluateIsChangedState();
            // A move that restores the recorded order clears OriginalItems here, so IsChanged can
            // fall back to false.
            OnCollectionChanged(new NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Move, item, newIndex, oldIndex));
        }

        public void Clear()
        {
            // An empty set raises no events and records nothing.
            if (_this.Items.Count == 0)
                return;
            OnCollectionChanging();
            RecordOriginalItems();
            // Each item is detached before the list is emptied, so no removed item still points at
            // this set.
            foreach (var item in _this.Items)
                item.Parent = null;
            _this.Items.Clear();
            ((IDataContainerElement)this).ReevaluateIsChangedState();
            OnCollectionChanged(new NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Reset));
        }

        /// <summary>
        /// Adds the item without events or change tracking (for loading initial data).
        /// </summary>
        public void Fill([NotNull] DataContainer item)
        {
            if (item == null) throw new ArgumentNullException(nameof(item));
            item.Parent = this;
            _this.Items.Add(item);
            // Adding a clean item cannot change the set's state, and a set that is already changed
            // stays changed, so the reevaluation runs only for a changed item in a clean set.
            if (!IsChanged && item.IsChanged)
                ((IDataContainerElement)this).ReevaluateIsChangedState();
        }

        protected virtual void InsertItem(int index, [NotNull] DataContainer item)
        {
            // The null check comes before any event, so a failed call raises nothing.
            if (item == null) throw new ArgumentNullException(nameof(item));
            OnCollectionChanging();
            RecordOriginalItems();
            // Parent is set before the insert and before reevaluation, so the item already belongs
            // to this set when its state is read.
            item.Parent = this;
            _this.Items.Insert(index, item);
            ((IDataContainerElement)this).ReevaluateIsChangedState();
            OnCollectionChanged(new NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Add, item, index));
        }

        protected virtual void RemoveItem(int index)
        {
            // Reading the item first makes an index out of range throw before any event is raised.
            var item = _this.Items[index];
            OnCollectionChanging();
            RecordOriginalItems();
            _this.Items.RemoveAt(index);
            item.Parent = null;
            ((IDataContainerElement)this).ReevaluateIsChangedState();
            OnCollectionChanged(new NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Remove, item, index));
        }

        protected virtual void SetItem(int index, [NotNull] DataContainer item)
        {
            if (item == null) throw new ArgumentNullException(nameof(item));
            // Reading the old item checks the index before anything else happens.
            var oldItem = _this.Items[index];
            if (DataContainer.DataContainerElementReferenceEquals(oldItem, item))
            {
                // same state holder: only the wrapper changes
                item.Parent = this;
                _this.Items[index] = item;
                return;
            }
            OnCollectionChanging();
            RecordOriginalItems();
            oldItem.Parent = null;
            item.Parent = this;
            _this.Items[index] = item;
            ((IDataContainerElement)this).ReevaluateIsChangedState();
            OnCollectionChanged(new NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Replace, item, oldItem, index));
        }

        /// <summary>
        /// Replaces the stored item by another form of itself (same state holder) without events.
        /// </summary>
        protected void ReplaceStoredItem(int index, DataContainer item)
        {
            // No null check or events: the item is assumed to be the same stored item in another
            // form.
            item.Parent = this;
            _this.Items[index] = item;
        }

        public IEnumerator GetEnumerator()
        {
            // Iterates by index and reads Count again at each step, so there is no modification
            // check. GetItem is used so that typed sets convert the items.
            for (var i = 0; i < _this.Items.Count; i++)
                yield return GetItem(i);
        }

        #endregion

        #region IList (non generic)

        bool IList.IsReadOnly
        {
            get { return false; }
        }

        bool IList.IsFixedSize
        {
            get { return false; }
        }

        object ICollection.SyncRoot
        {
            // Returns the shared item list, so every wrapper over one holder has the same sync
            // root.
            get { return _this.Items; }
        }

        bool ICollection.IsSynchronized
        {
            get { return false; }
        }

        object IList.this[int index]
        {
            get { return this[index]; }
            // The cast throws InvalidCastException for a value that is not a DataContainer.
            set { this[index] = (DataContainer)value; }
        }

        int IList.Add(object value)
        {
            Add((DataContainer)value);
            // The item was appended, so its index is Count - 1.
            return Count - 1;
        }

        bool IList.Contains(object value)
        {
            return value is DataContainer item && Contains(item);
        }

        int IList.IndexOf(object value)
        {
            return value is DataContainer item ? IndexOf(item) : -1;
        }

        void IList.Insert(int index, object value)
        {
            Insert(index, (DataContainer)value);
        }

        void IList.Remove(object value)
        {
            // A value that is not a DataContainer is ignored without error.
            if (value is DataContainer item)
                Remove(item);
        }

        void ICollection.CopyTo(Array array, int index)
        {
            for (var i = 0; i < Count; i++)
                array.SetValue(GetItem(i), index + i);
        }

        #endregion

        #region CreateFrom

        public void CreateFrom([NotNull] IDataContainerElement baseElement)
        {
            if (baseElement == null) throw new ArgumentNullException(nameof(baseElement));

            // The element type is checked first and the runtime type second, each with its own
            // message.
            if (baseElement.ElementType != ElementType)
            {
                throw new ArgumentException("Als Basis für eine DataContainerSet-Instanz kann nur eine andere DataContainerSet-Instanz (ElementType = DataContainerElementType.List) verwendet werden. " +
                                            "Hier wurde versucht, eine Instanz mit ElementType = " + baseElement.ElementType + " zu verwenden");
            }
            if (!(baseElement is DataContainerSet element))
            {
                throw new ArgumentException("IDataContainerElement baseElement konnte nicht in DataContainerSet konvertiert werden.");
            }
            // shares the state holder, as DataContainer.CreateFrom does
            _this = element._this;
            // Annotations are copied rather than shared, so later annotation changes on either set
            // stay separate.
            element.CopyAnnotationsTo(this);
        }

        public bool IsCreatedFrom(IDataContainerElement element)
        {
            // True when both sets use one holder, in either direction, and also for the set
            // itself.
            return element is DataContainerSet set && _this == set._this;
        }

        #endregion

        #region SynchronizeBack

        public bool IsSynchronizeBackPossible(IDataContainerElement element)
        {
            return element is DataContainerSet && element.ElementType == ElementType;
        }

        public bool IsSynchronizeBackRequired(IDataContainerElement element, Func<IDataContainerElement, IDataContainerElement, bool> areSyncable)
        {
            if (!(element is DataContainerSet set))
                throw new ArgumentException("IDataContainerElement element konnte nicht in DataContainerSet konvertiert werden.");

            // A shared holder means there is nothing to copy. A difference in count always
            // requires synchronization.
            if (IsCreatedFrom(set)) return false;
            if (Count != set.Count) return true;

            for (var i = 0; i < Count; i++)
            {
                var own = _this.Items[i];
                var other = set._this.Items[i];
                if (DataContainer.DataContainerElementReferenceEquals(own, other))
                    continue;
                // A pair needs synchronization when areSyncable rejects it, when the item cannot
                // be synchronized back, or when it reports changes of its own.
                if (!areSyncable(own, other) || !own.IsSynchronizeBackPossible(other) || own.IsSynchronizeBackRequired(other, areSyncable))
                    return true;
            }
            return false;
        }

        public void SynchronizeBack(IDataContainerElement element, Func<IDataContainerElement, IDataContainerElement, bool> areSyncable)
        {
            SynchronizeBack(element, areSyncable, SynchronizeBackMode.CloneNonSyncableObjects);
        }

        public void SynchronizeBack(IDataContainerElement element, Func<IDataContainerElement, IDataContainerElement, bool> areSyncable, SynchronizeBackMode synchronizeMode)
        {
            if (!TrySynchronizeBack(element, areSyncable, synchronizeMode))
            {
                // TrySynchronizeBack returns false only when the element is not a
                // DataContainerSet, so that is when this throws.
                throw new Exception("DataContainerSet Synchronizieung ist fehlgeschlagen.");
            }
        }

        public bool TrySynchronizeBack(IDataContainerElement element, Func<IDataContainerElement, IDataContainerElement, bool> areSyncable)
        {
            return TrySynchronizeBack(element, areSyncable, SynchronizeBackMode.CloneNonSyncableObjects);
        }

        /// <summary>
        /// Items are matched by position: a pair that areSyncable accepts is synchronized in place,
        /// any other source item replaces the own one (as a clone with CloneNonSyncableObjects).
        /// Surplus own items are removed.
        /// </summary>
        public bool TrySynchronizeBack(IDataContainerElement element, Func<IDataContainerElement, IDataContainerElement, bool> areSyncable, SynchronizeBackMode synchronizeMode)
        {
            if (areSyncable == null) throw new ArgumentNullException(nameof(areSyncable));
            // Returns false for an element that is not a DataContainerSet, before any change is
            // made.
            if (!IsSynchronizeBackPossible(element)) return false;

            var set = (DataContainerSet)element;
            if (IsCreatedFrom(set)) return true;

            set.CopyAnnotationsTo(this);

            // The loop runs over a snapshot of the source's items.
            var sourceItems = set._this.Items.ToList();
            for (var i = 0; i < sourceItems.Count; i++)
            {
                var source = sourceItems[i];
                if (i < Count)
                {
                    var own = _this.Items[i];
                    if (DataContainer.DataContainerElementReferenceEquals(own, source))
                        continue;
                    if (areSyncable(own, source) && own.TrySynchronizeBack(source, areSyncable, synchronizeMode))
                        continue;
                    // Example: own [A,B,C], source [A2,D], A and A2 syncable, B and D not. A is
                    // synchronized in place, B is replaced by a clone of D, and the loop below
                    // removes C. The result is [A, D clone], with each step raising events and
                    // being tracked.
                    SetItem(i, GetSynchronizeItem(source, synchronizeMode));
                }
                else
                {
                    Add(GetSynchronizeItem(source, synchronizeMode));
                }
            }

            while (Count > sourceItems.Count)
            {
                // Removes from the end, so the remaining indices stay valid.
                RemoveItem(Count - 1);
            }
            return true;
        }

        private static DataContainer GetSynchronizeItem(DataContainer source, SynchronizeBackMode synchronizeMode)
        {
            // Without the clone flag, the source object itself is stored in this set, and its
            // Parent becomes this set.
            return synchronizeMode.HasFlag(SynchronizeBackMode.CloneNonSyncableObjects)
                ? (DataContainer)source.Clone()
                : source;
        }

        #endregion

        #region Change tracking

        public void AcceptChanges()
        {
            ((IDataContainerElement)this).AcceptChanges(DataContainer.DefaultMaxDepthCount);
        }

        public void DiscardChanges()
        {
            ((IDataContainerElement)this).DiscardChanges(DataContainer.DefaultMaxDepthCount);
        }

        ChangeTrackingModeFlags IDataContainerElement.GetEffectiveChangeTrackingMode()
        {
            return ((IDataContainerElement)this).GetEffectiveChangeTrackingMode(DataContainer.DefaultMaxDepthCount);
        }

        ChangeTrackingModeFlags IDataContainerElement.GetEffectiveChangeTrackingMode(int maxDepthCountCounter)
        {
            if (_this.ChangeTrackingModeCache.HasValue)
            {
                return _this.ChangeTrackingModeCache.Value;
            }

            // The counter passes through DataContainer.HandleMaxDepthCountCounter before the walk
            // goes up the parent chain.
            DataContainer.HandleMaxDepthCountCounter(ref maxDepthCountCounter);
            if (Parent != null && ChangeTrackingMode.HasFlag(ChangeTrackingModeFlags.UseParentTrackingMode))
            {
                // Example: with UseParentTrackingMode and a parent whose effective mode is
                // TrackListItems, the cache holds TrackListItems. Without a parent it holds the
                // stored flags.
                _this.ChangeTrackingModeCache = Parent.GetEffectiveChangeTrackingMode(maxDepthCountCounter);
            }
            else
            {
                _this.ChangeTrackingModeCache = _this.ChangeTrackingMode;
            }
            return _this.ChangeTrackingModeCache.Value;
        }

        void IDataContainerElement.AcceptChanges(int maxDepthCountCounter)
        {
            if (IsChanged)
            {
                DataContainer.HandleMaxDepthCountCounter(ref maxDepthCountCounter);

                // Clearing the field directly means an item reporting its own change to unchanged
                // finds this set already unchanged, when it compares states as
                // OnIsChangedStateChanged does here, so the set is not reevaluated for every item.
                _this.IsChanged = false;
                // Dropping the recorded list makes the current list the new baseline.
                _this.OriginalItems = null;
                foreach (IDataContainerElement item in _this.Items)
                {
                    item.AcceptChanges(maxDepthCountCounter);
                }
                // Setting the flag back to true lets the reevaluation below see a change from true
                // to false and raise the state events once.
                _this.IsChanged = true;
                ((IDataContainerElement)this).ReevaluateIsChangedState();
            }
        }

        /// <summary>
        /// Restores the stored item list (raising CollectionChanging and a Reset), then discards
        /// the changes of every item.
        /// </summary>
        void IDataContainerElement.DiscardChanges(int maxDepthCountCounter)
        {
            if (IsChanged)
            {
                DataContainer.HandleMaxDepthCountCounter(ref maxDepthCountCounter);

                _this.IsChanged = false;
                // Without a recorded list only the items have changes, so they are discarded
                // below.
                if (_this.OriginalItems != null)
                {
                    OnCollectionChanging();
                    // Items added since recording lose their parent, and recorded items are
                    // reattached. Example: original [A,B], then Remove(A) and Add(C) give [B,C];
                    // discarding restores [A,B], and C has no parent.
                    foreach (var item in _this.Items)
                        item.Parent = null;
                    _this.Items.Clear();
                    foreach (var item in _this.OriginalItems)
                    {
                        item.Parent = this;
                        _this.Items.Add(item);
                    }
                    _this.OriginalItems = null;
                    // A single Reset replaces per-item events, and nothing is recorded during the
                    // restore.
                    OnCollectionChanged(new NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Reset));
                }

                foreach (IDataContainerElement item in _this.Items)
                {
                    // Runs over the restored list, so items that came back discard their own
                    // changes as well.
                    item.DiscardChanges(maxDepthCountCounter);
                }
                _this.IsChanged = true;
                ((IDataContainerElement)this).ReevaluateIsChangedState();
            }
        }

        void IDataContainerElement.InvalidateChangeTrackingModeCache()
        {
            // Stops at a set whose cache is already empty, so repeated invalidation does not walk
            // the subtree again.
            if (_this.ChangeTrackingModeCache.HasValue)
            {
                _this.ChangeTrackingModeCache = null;
                foreach (IDataContainerElement item in _this.Items)
                {
                    item.InvalidateChangeTrackingModeCache();
                }
            }
        }

        /// <summary>
        /// The set is changed while the original item list is kept and differs from the current
        /// one, or while any item is changed.
        /// </summary>
        void IDataContainerElement.ReevaluateIsChangedState()
        {
            // SequenceEqual uses the items' default equality. Example: Move(0,2) and then
            // Move(2,0) give the original order, so the recorded list is dropped.
            if (_this.OriginalItems != null && _this.OriginalItems.SequenceEqual(_this.Items))
            {
                _this.OriginalItems = null;
            }
            // Items are checked only through their IsChanged flag, so item changes show here
            // without any list change.
            IsChanged = _this.OriginalItems != null || _this.Items.Any(item => item.IsChanged);
        }

        /// <summary>
        /// Stores the item list before its first change, while TrackListItems is in effect.
        /// </summary>
        private void RecordOriginalItems()
        {
            // Only the first change is recorded, and later changes keep that earliest snapshot.
            // The copy is shallow and holds the same item objects.
            if (_this.OriginalItems == null &&
                ((IDataContainerElement)this).GetEffectiveChangeTrackingMode().HasFlag(ChangeTrackingModeFlags.TrackListItems))
            {
                _this.OriginalItems = new List<DataContainer>(_this.Items);
            }
        }

        private void OnIsChangedStateChanged()
        {
            // The parent is reevaluated only when its state differs from this set's, which avoids
            // redundant walks up the tree.
            if (Parent != null && IsChanged != Parent.IsChanged)
            {
                Parent.ReevaluateIsChangedState();
            }
            _this.IsChangedStateChangedEvent?.Invoke(this, EventArgs.Empty);
            OnNotifyPropertyChanged(nameof(IsChanged));
        }

        public string GenerateChangeTrackingDebugString()
        {
            // An unchanged set has nothing to report.
            if (!IsChanged)
                return null;

            var strBuilder = new StringBuilder();
            strBuilder.Append($"{GetType().Name} Count={Count} IsChanged={IsChanged}");
            if (_this.OriginalItems != null)
            {
                strBuilder.AppendLine();
                // Shows the recorded count against the current count.
                strBuilder.Append($"ChangedItems: {_this.OriginalItems.Count} : {Count}");
            }
            for (var i = 0; i < _this.Items.Count; i++)
            {
                if (!_this.Items[i].IsChanged)
                    continue;
                strBuilder.AppendLine();
                // Each changed item's text is indented with a tab after every line break, so
                // nested sets read as a tree.
                strBuilder.Append($"[{i}]: {(_this.Items[i].GenerateChangeTrackingDebugString() ?? "<No extended information>").Replace(Environment.NewLine, Environment.NewLine + "\t")}");
            }
            return strBuilder.ToString();
        }

        #endregion

        #region Clone, hash

        /// <summary>
        /// The clone holds clones of the items and starts clean.
        /// </summary>
        public virtual IDataContainerElement Clone()
        {
            // A plain untyped set, unless a subclass overrides this method.
            var clone = new DataContainerSet();
            foreach (var item in _this.Items)
            {
                // Fill attaches the clones without events or recording.
                clone.Fill((DataContainer)item.Clone());
            }
            CloneAnnotationsTo(clone);
            // The clone has no parent, so with UseParentTrackingMode its effective mode falls back
            // to its own flags.
            clone.ChangeTrackingMode = ChangeTrackingMode;
            return clone;
        }

        public int GetHash()
        {
            var builder = new HashCodeBuilder();
            foreach (var item in _this.Items)
            {
                // Combines only the items' hashes, in list order; the tracking state does not
                // enter the hash.
                builder.Add(item.GetHash());
            }
            return builder.HashCode;
        }

        public override string ToString()
        {
            return $"{GetType().Name} Count={Count}, IsChanged={IsChanged}";
        }

        #endregion

        #region IXmlSerializable

        public XmlSchema GetSchema()
        {
            // Null, as IXmlSerializable expects.
            return null;
        }

        /// <summary>
        /// Reads a DataContainerSet element: one DataContainer element per item. The items are
        /// filled without change tracking.
        /// </summary>
        public void ReadXml(XmlReader reader)
        {
            if (reader == null) return;

            // Returns without reading when the reader is not on a start element.
            if (!reader.IsStartElement()) return;

            if (reader.LocalName != "DataContainerSet")
            {
                // When the reader is on another element, it moves ahead to the next
                // DataContainerSet element.
                reader.ReadToFollowing("DataContainerSet");
            }

            // The subtree reader keeps reading inside this element. Disposing it leaves the outer
            // reader on the element's end tag.
            using (var subTreeReader = reader.ReadSubtree())
            {
                subTreeReader.Read();
                // The first Read lands on the set element itself; an empty element holds no items.
                if (subTreeReader.IsEmptyElement) return;

                subTreeReader.Read();
                // Steps into the content and skips whitespace and comments. The loop ends at the
                // set's end tag.
                subTreeReader.MoveToContent();
                while (subTreeReader.NodeType == XmlNodeType.Element)
                {
                    if (subTreeReader.LocalName == "DataContainer")
                    {
                        var item = CreateItem();
                        item.ReadXml(subTreeReader);
                        // Items are appended to any existing ones without clearing them first, and
                        // nothing is tracked.
                        Fill(item);
                    }
                    // the item reader leaves the reader on the item's end tag (or empty element)
                    subTreeReader.Skip();
                    subTreeReader.MoveToContent();
                }
            }
        }

        public void WriteXml(XmlWriter writer)
        {
            if (writer == null) return;

            writer.WriteStartElement("DataContainerSet");
            foreach (var item in _this.Items)
            {
                // Each item writes its own element, which ReadXml expects under the name
                // DataContainer.
                item.WriteXml(writer);
            }
            writer.WriteEndElement();
        }

        #endregion
    }

    /// <summary>
    /// A <see cref="DataContainerSet"/> whose items are of type <typeparamref name="T"/>. Items
    /// stored in another form (read from XML, or from a set this one was created from) are
    /// converted on access and kept in that form.
    /// </summary>
    [Serializable]
    public class DataContainerSet<T> : DataContainerSet, IList<T>, IReadOnlyList<T>
        where T : DataContainer, new()
    {
        public DataContainerSet()
        {
        }

        protected DataContainerSet(IDataContainerElement element)
            : base(element)
        {
        }

        public new T this[int index]
        {
            // The cast succeeds because the overridden GetItem always returns T.
            get { return (T)GetItem(index); }
            set { SetItem(index, value); }
        }

        protected override DataContainer GetItem(int index)
        {
            var stored = InnerItems[index];
            if (stored is T typed)
                return typed;

            // A stored item of another type is converted with CastAs, and the converted item is
            // stored back, so later reads return the same object without raising events.
            typed = stored.CastAs<T>();
            ReplaceStoredItem(index, typed);
            return typed;
        }

        protected override DataContainer CreateItem()
        {
            // Items read from XML are created as T, so they need no conversion.
            return new T();
        }

        [CanBeNull]
        public new T TryGetItem(string keyValue)
        {
            // The base method calls the overridden GetItem, so the result is already T or null.
            return (T)base.TryGetItem(keyValue);
        }

        public void Add(T item)
        {
            base.Add(item);
        }

        public void AddRange([NotNull] IEnumerable<T> items)
        {
            if (items == null) throw new ArgumentNullException(nameof(items));
            // Works on a snapshot, so a sequence built from this set is not disturbed by the adds.
            // Each item raises its own events.
            foreach (var item in items.ToList())
            {
                base.Add(item);
            }
        }

        public void Insert(int index, T item)
        {
            base.Insert(index, item);
        }

        public bool Remove(T item)
        {
            return base.Remove(item);
        }

        public int IndexOf(T item)
        {
            return base.IndexOf(item);
        }

        public bool Contains(T item)
        {
            return base.Contains(item);
        }

        public void CopyTo(T[] array, int arrayIndex)
        {
            // Uses the typed indexer, so stored items are converted as they are copied.
            for (var i = 0; i < Count; i++)
                array[arrayIndex + i] = this[i];
        }

        bool ICollection<T>.IsReadOnly
        {
            get { return false; }
        }

        public new IEnumerator<T> GetEnumerator()
        {
            // Reads Count again at each step and converts through the typed indexer.
            for (var i = 0; i < Count; i++)
                yield return this[i];
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }
    }
}
