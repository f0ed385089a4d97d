/*
 * Holds a tree of named field values and named child elements, plus header values, with change
 * tracking, XML serialization and synchronization from another container. All instance state,
 * event subscribers included, lives in one DataContainerFields object in _this; CreateFrom points
 * a second instance at the same object so both share it. The indexer and SetChild record each
 * first pre-change value in an originals map. IsChanged is recomputed from those maps and the
 * children's flags, and each flip is pushed to the Parent. AcceptChanges and DiscardChanges walk
 * the tree to clear or restore originals; the Fill methods bypass tracking and events.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Text;
using System.Xml;
using System.Xml.Schema;
using System.Xml.Serialization;
using JetBrains.Annotations;
using Renlarex.Core.Logging;
using Renlarex.Core.Tools;

namespace Renlarex.Core.Data
{
    [Serializable]
    [XmlRoot("datacontainer")]
    public class DataContainer : AnnotatableObject, IDataContainer, IXmlSerializable
    {
        /// <summary>
        /// Depth budget passed to the recursive tree walks. HandleMaxDepthCountCounter throws once
        /// a walk descends this many levels, so a Parent/child cycle ends in an exception rather
        /// than endless recursion. The budget is spent per level, so siblings receive the same
        /// remaining count.
        /// </summary>
        public const int DefaultMaxDepthCount = 1000;

        /// <summary>
        /// Wrapped logger used only by GetValue&lt;T&gt; when the cached enum lookup throws; the
        /// wrapper is configured with a recurring warning threshold of 100.
        /// </summary>
        private static readonly ILogger GetValueEnumParseErrorThresholdLogger = TraceLog.Logger.CreateThresholdLogWrapper()
            .WithRecurringWarningThreshold(100);

        /// <summary>
        /// Container for internal fields. Pattern to keep Container serializable and to be easily cloned.
        /// </summary>
        private class DataContainerFields
        {
            /// <summary>
            /// Current field values by name. Assigning NoValue.Value through the indexer removes
            /// the key instead of storing the marker, so absence is how a deleted field is
            /// represented.
            /// </summary>
            [NotNull]
            public readonly StringKeyedSerializableDictionary<object> Fields;
            /// <summary>
            /// Value each field had before its first tracked change since the last accept or
            /// discard; NoValue.Value means the field did not exist then. It is created on demand
            /// by the OriginalFields wrapper property, so null and empty both mean no pending field
            /// changes.
            /// </summary>
            [CanBeNull]
            public StringKeyedSerializableDictionary<object> OriginalFields;

            /// <summary>
            /// Null until a child is added or a nonzero childrenCapacity is given; reads either
            /// check for null or go through the lazily creating ChildrenContainer property.
            /// </summary>
            [CanBeNull]
            public Dictionary<string, IDataContainerElement> Children;
            /// <summary>
            /// Child reference each key held before its first tracked replacement; a null value
            /// means the key had no child then.
            /// </summary>
            [CanBeNull]
            public Dictionary<string, IDataContainerElement> OriginalChildren;

            /// <summary>
            /// Owning element; used to inherit the change tracking mode and to push IsChanged flips
            /// upward.
            /// </summary>
            [CanBeNull]
            public IDataContainerElement Parent;

            public string KeyValue;
            public string UuidValue;
            public DateTime? LastUpdated;
            public string VersionStamp;
            public DataContainerState State;
            public ChangeTrackingModeFlags ChangeTrackingMode;
            /// <summary>
            /// Effective tracking mode resolved through the parent chain; null means it must be
            /// recomputed, which InvalidateChangeTrackingModeCache forces.
            /// </summary>
            public ChangeTrackingModeFlags? ChangeTrackingModeCache;
            /// <summary>
            /// Stored dirty flag, kept in step with the originals maps and child flags by
            /// ReevaluateIsChangedState. AcceptChanges and DiscardChanges write it directly to
            /// control when notifications fire.
            /// </summary>
            public bool IsChanged;

            /// <summary>
            /// Event subscribers live here rather than on DataContainer, so instances that share
            /// this object through CreateFrom also share their handlers.
            /// </summary>
            public event EventHandler<EventArgs> IsChangedStateChangedEvent;

            public event PropertyChangingEventHandler PropertyChangingEvent;
            public event PropertyChangedEventHandler PropertyChangedEvent;

            public event FieldChangingEventHandler FieldChangingEvent;
            public event FieldChangedEventHandler FieldChangedEvent;

            public event ChildChangingEventHandler ChildChangingEvent;
            public event ChildChangedEventHandler ChildChangedEvent;

            /// <summary>
            /// Entered by DisableChangeTrackingTemporarly; while it is set,
            /// GetInternalChangeTrackingModeForCurrentInstance drops the tracking flags so changes
            /// go unrecorded. Only the owning instance's monitor is consulted, not those of parents
            /// or children.
            /// </summary>
            public readonly SimpleCountMonitor IgnoreChangeTrackingMonitor = new SimpleCountMonitor();

            public DataContainerFields(int fieldsCapacity)
            {
                Fields = new StringKeyedSerializableDictionary<object>(fieldsCapacity);
            }

            #region Event forwarding

            /// <summary>
            /// The outer class raises its events through these methods because C# events can only
            /// be invoked by the type that declares them.
            /// </summary>
            public void OnIsChangedStateChangedEvent(object sender, EventArgs ea)
            {
                IsChangedStateChangedEvent?.Invoke(sender, ea);
            }

            public void OnPropertyChangingEvent(object sender, PropertyChangingEventArgs ea)
            {
                PropertyChangingEvent?.Invoke(sender, ea);
            }

            public void OnPropertyChangedEvent(object sender, PropertyChangedEventArgs ea)
            {
                PropertyChangedEvent?.Invoke(sender, ea);
            }

            public void OnFieldChangingEvent(object sender, FieldChangingEventArgs ea)
            {
                FieldChangingEvent?.Invoke(sender, ea);
            }

            public void OnFieldChangedEvent(object sender, FieldChangedEventArgs ea)
            {
                FieldChangedEvent?.Invoke(sender, ea);
            }

            public void OnChildChangingEvent(object sender, ChildChangingEventArgs ea)
            {
                ChildChangingEvent?.Invoke(sender, ea);
            }

            public void OnChildChangedEvent(object sender, ChildChangedEventArgs ea)
            {
                ChildChangedEvent?.Invoke(sender, ea);
            }

            #endregion
        }

        /// <summary>
        /// All mutable state of this instance. Replacing it in CreateFrom swaps the whole data set
        /// at once, including event handlers and the tracking monitor.
        /// </summary>
        [NotNull]
        private DataContainerFields _this;

        #region Creation

        /// <summary>
        /// No capacity is preallocated, so Children stays null until the first child is added.
        /// </summary>
        public DataContainer() : this(0, 0) { }

        /// <summary>
        /// capacity presizes the field dictionary; a childrenCapacity of 0 leaves Children null.
        /// New containers start in state Undefined and take their tracking mode from the parent.
        /// </summary>
        public DataContainer(int capacity, int childrenCapacity)
        {
            _this = new DataContainerFields(capacity);

            if (childrenCapacity != 0)
            {
                _this.Children = new Dictionary<string, IDataContainerElement>(childrenCapacity);
            }

            _this.State = DataContainerState.Undefined;
            _this.ChangeTrackingMode = ChangeTrackingModeFlags.UseParentTrackingMode;
        }

        /// <summary>
        /// Builds an instance that shares the given container's state instead of copying it; see
        /// CreateFrom.
        /// </summary>
        protected DataContainer(IDataContainerElement element) { CreateFrom(element); }

        #endregion

        #region HasMembers

        /// <summary>
        /// Gets a value indicating whether this container has any field or child elements.
        /// </summary>
        /// <value>
        /// 	<c>true</c> if this instance has members; otherwise, <c>false</c>.
        /// </value>
        public bool HasMembers
        {
            get { return _this.Fields.Count > 0 || (_this.Children != null && _this.Children.Count > 0); }
        }

        #endregion

        #region ElementType

        public DataContainerElementType ElementType
        {
            // Always Complex; CreateFrom and the synchronize-back checks compare against this to
            // reject other element kinds.
            get { return DataContainerElementType.Complex; }
        }

        #endregion

        #region Parent container

        public IDataContainerElement Parent
        {
            get { return _this.Parent; }
            // A new parent can change an inherited tracking mode, so the cached effective mode of
            // this element and its subtree is dropped between the changing and changed
            // notifications.
            set
            {
                if (Parent != value)
                {
                    OnNotifyPropertyChanging();
                    _this.Parent = value;
                    ((IDataContainerElement)this).InvalidateChangeTrackingModeCache();
                    OnNotifyPropertyChanged();
                }
            }
        }

        #endregion

        #region ChangeTrackingMode

        public ChangeTrackingModeFlags ChangeTrackingMode
        {
            get { return _this.ChangeTrackingMode; }
            // Same cache invalidation as for Parent: children using UseParentTrackingMode read
            // this value through the cache chain.
            set
            {
                if (ChangeTrackingMode != value)
                {
                    OnNotifyPropertyChanging();
                    _this.ChangeTrackingMode = value;
                    ((IDataContainerElement)this).InvalidateChangeTrackingModeCache();
                    OnNotifyPropertyChanged();
                }
            }
        }

        #endregion

        #region Change tracking

        #region IsChanged

        /// <summary>
        /// Raised after IsChanged flips, once any parent re-evaluation has run; see
        /// OnIsChangedStateChanged.
        /// </summary>
        public event EventHandler<EventArgs> IsChangedStateChanged
        {
            add { _this.IsChangedStateChangedEvent += value; }
            remove { _this.IsChangedStateChangedEvent -= value; }
        }

        public bool IsChanged
        {
            get { return _this.IsChanged; }
            // Only ReevaluateIsChangedState assigns this. PropertyChanging fires here, while the
            // matching PropertyChanged is raised from OnIsChangedStateChanged.
            private set
            {
                if (IsChanged != value)
                {
                    OnNotifyPropertyChanging();
                    _this.IsChanged = value;
                    OnIsChangedStateChanged();
                }
            }
        }

        #endregion

        #region CreateFrom

        /// <summary>
        /// Makes this instance an alias of baseElement: _this is replaced by the base's state
        /// object, so fields, children, originals, header values and event subscribers become
        /// shared, and handlers attached to this instance beforehand are no longer reachable.
        /// Annotations are copied rather than shared. Non-Complex elements and other
        /// IDataContainerElement implementations are rejected. CreatedFrom runs last so derived
        /// types can react.
        /// </summary>
        public void CreateFrom([NotNull] IDataContainerElement baseElement)
        {
            if (baseElement == null) throw new ArgumentNullException(nameof(baseElement));

            if (baseElement.ElementType != ElementType)
            {
                throw new ArgumentException("Als Basis für eine DataContainer-Instanz kann nur eine andere DataContainer-Instanz (ElementType = DataContainerElementType.Complex) verwendet werden. " +
                                            "Hier wurde versucht, eine Instanz mit ElementType = " + baseElement.ElementType + " zu verwenden");
            }
            if (!(baseElement is DataContainer element))
            {
                throw new ArgumentException("IDataContainerElement baseElement konnte nicht in DataContainer konvertiert werden.");
            }
            _this = element._this;
            element.CopyAnnotationsTo(this);

            CreatedFrom(baseElement);
        }

        /// <summary>
        /// Hook for derived types, called after the state has been taken over; the base
        /// implementation does nothing.
        /// </summary>
        protected virtual void CreatedFrom(IDataContainerElement baseElement) { }

        /// <summary>
        /// True when both instances share one state object, whichever was created from which,
        /// including two aliases of a common base. An element that is not a DataContainer is never
        /// related.
        /// </summary>
        public bool IsCreatedFrom(IDataContainerElement element)
        {
            if (!(element is DataContainer container)) return false;

            return _this == container._this;
        }

        #endregion

        #region SynchronizeBack

        /// <summary>
        /// Non-throwing counterpart of CheckSynchronizeBackPossible; TrySynchronizeBack and the
        /// child loop of IsSynchronizeBackRequired use it to decide whether to go on.
        /// </summary>
        public bool IsSynchronizeBackPossible(IDataContainerElement element)
        {
            // must be of the same type
            if (!(element is DataContainer)) return false;

            // must have the same element type
            if (element.ElementType != ElementType) return false;

            // must be of the same type or be a base class
            if (!GetType().IsSameOrSubclassOf(element.GetType()) && element.GetType().IsSameOrSubclassOf(GetType())) return false;

            return true;
        }

        /// <summary>
        /// Throws with a specific message for null and for each rule that IsSynchronizeBackPossible
        /// answers false to.
        /// </summary>
        private void CheckSynchronizeBackPossible([NotNull] IDataContainerElement element)
        {
            // must not be null
            if (element == null) throw new ArgumentNullException(nameof(element));

            // must have the same element type
            if (element.ElementType != ElementType)
            {
                throw new ArgumentException("Für die Syncronizierung einer DataContainer-Instanz kann nur eine andere DataContainer-Instanz (ElementType = DataContainerElementType.Complex) verwendet werden. " +
                                            "Hier wurde versucht, eine Instanz mit ElementType = " + element.ElementType + " zu verwenden");
            }

            // must be of the same type
            if (!(element is DataContainer))
            {
                throw new ArgumentException("IDataContainerElement element konnte nicht in DataContainer konvertiert werden.");
            }

            // must be of the same type or be a base class
            if (!GetType().IsSameOrSubclassOf(element.GetType()) && element.GetType().IsSameOrSubclassOf(GetType()))
            {
                throw new ArgumentException(GetType().FullName + " kann nicht mit " + element.GetType().FullName + "syncronisiert werden.");
            }
        }

        /// <summary>
        /// Answers whether TrySynchronizeBack would change anything, cheapest checks first: shared
        /// state gives false, then the five header values are compared, then field names present
        /// here but not in element, then child names likewise, then element's field values, and
        /// finally each of element's children recursively. For example, equal headers and fields
        /// but an extra child "x" in element returns true in the child loop.
        /// </summary>
        public bool IsSynchronizeBackRequired(IDataContainerElement element, Func<IDataContainerElement, IDataContainerElement, bool> areSyncable)
        {
            CheckSynchronizeBackPossible(element);

            // synchronization is not required if the element was already created from this element
            if (IsCreatedFrom(element)) return false;

            var container = (DataContainer)element;

            if (KeyValue != container.KeyValue
                || State != container.State
                || UuidValue != container.UuidValue
                || LastUpdated != container.LastUpdated
                || VersionStamp != container.VersionStamp)
            {
                // quick check already detected differences
                return true;
            }

            // check properties

            if (_this.Fields.Any(f => !container._this.Fields.ContainsKey(f.Key)))
            {
                return true;
            }

            if (ChildrenContainer.Any(c => !container.ChildrenContainer.ContainsKey(c.Key)))
            {
                return true;
            }

            // Covers both differing values and fields that exist only in element, because the
            // indexer yields null for a name missing here.
            if (container._this.Fields.Any(f => !Equals(f.Value, this[f.Key])))
            {
                return true;
            }

            foreach (var childEntry in container.ChildrenContainer)
            {
                // A child of element with no counterpart here always requires synchronization.
                if (!ChildrenContainer.TryGetValue(childEntry.Key, out var child))
                {
                    return true;
                }

                if (!child.IsSynchronizeBackPossible(childEntry.Value))
                {
                    return true;
                }

                // areSyncable is handed down unchanged to each child's check.
                if (child.IsSynchronizeBackRequired(childEntry.Value, areSyncable))
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// Defaults to cloning any child of element that cannot be synchronized into an existing
        /// child, so this tree does not take over element's child objects.
        /// </summary>
        public void SynchronizeBack(IDataContainerElement element, Func<IDataContainerElement, IDataContainerElement, bool> areSyncable)
        {
            SynchronizeBack(element, areSyncable, SynchronizeBackMode.CloneNonSyncableObjects);
        }

        /// <summary>
        /// Throws on an unusable element first, then throws a general Exception if
        /// TrySynchronizeBack still reports false.
        /// </summary>
        public void SynchronizeBack(IDataContainerElement element, Func<IDataContainerElement, IDataContainerElement, bool> areSyncable, SynchronizeBackMode synchronizeMode)
        {
            CheckSynchronizeBackPossible(element);

            if (!TrySynchronizeBack(element, areSyncable, synchronizeMode))
            {
                throw new Exception("DataContainer Synchronizieung ist fehlgeschlagen.");
            }
        }

        public bool TrySynchronizeBack(IDataContainerElement element, Func<IDataContainerElement, IDataContainerElement, bool> areSyncable)
        {
            return TrySynchronizeBack(element, areSyncable, SynchronizeBackMode.CloneNonSyncableObjects);
        }

        /// <summary>
        /// Makes this container's content equal to element's through the tracked setters, so every
        /// difference is recorded in the originals and raises the usual events. Order: header
        /// values and annotations; fields missing from element removed; remaining fields assigned;
        /// children missing from element removed; then each child of element synchronized into the
        /// existing child or, failing that, set as a clone or as the same object per
        /// synchronizeMode. Returns false only when element cannot be used; shared state returns
        /// true with nothing to do.
        /// </summary>
        public bool TrySynchronizeBack(IDataContainerElement element, Func<IDataContainerElement, IDataContainerElement, bool> areSyncable, SynchronizeBackMode synchronizeMode)
        {
            if (areSyncable == null) throw new ArgumentNullException(nameof(areSyncable));

            if (!IsSynchronizeBackPossible(element))
            {
                return false;
            }

            if (!(element is DataContainer container))
            {
                return false;
            }

            // synchronization not required if the element was already created from this element
            if (IsCreatedFrom(container)) return true;

            KeyValue = container.KeyValue;
            State = container.State;
            UuidValue = container.UuidValue;
            LastUpdated = container.LastUpdated;
            VersionStamp = container.VersionStamp;

            container.CopyAnnotationsTo(this);

            // remove fields
            foreach (var fieldEntry in _this.Fields.Where(f => !container._this.Fields.ContainsKey(f.Key)).ToList())
            {
                // The names are collected with ToList first because assigning NoValue.Value
                // removes keys from the dictionary being filtered.
                this[fieldEntry.Key] = NoValue.Value;
            }

            // update fields
            foreach (var fieldEntry in container._this.Fields)
            {
                // The indexer skips equal values, so unchanged fields raise no events and record
                // no originals.
                this[fieldEntry.Key] = fieldEntry.Value;
            }

            // remove child
            foreach (var childEntry in ChildrenContainer.Where(c => !container.ChildrenContainer.ContainsKey(c.Key)).ToList())
            {
                // ToList again, because RemoveChild deletes from ChildrenContainer while the
                // filter would still be reading it.
                RemoveChild(childEntry.Key);
            }

            // update children
            foreach (var childEntry in container.ChildrenContainer)
            {
                // Recursion is attempted only when a child with this key exists; if it is missing
                // or its TrySynchronizeBack returns false, the child is replaced wholesale.
                if (!(ChildrenContainer.TryGetValue(childEntry.Key, out var child) && child.TrySynchronizeBack(childEntry.Value, areSyncable, synchronizeMode)))
                {
                    if (synchronizeMode.HasFlag(SynchronizeBackMode.CloneNonSyncableObjects))
                    {
                        // A null child in element stays null, and SetChild turns that into a
                        // removal.
                        SetChild(childEntry.Key, childEntry.Value?.Clone());
                    }
                    else
                    {
                        // Without the clone flag element's own child object is attached, and
                        // SetChild sets its Parent to this container.
                        SetChild(childEntry.Key, childEntry.Value);
                    }
                }
            }

            return true;
        }

        #endregion

        #region Internal change tracking mode and helper methods

        /// <summary>
        /// Public entry into the cached lookup with the default depth budget.
        /// </summary>
        ChangeTrackingModeFlags IDataContainerElement.GetEffectiveChangeTrackingMode() { return ((IDataContainerElement)this).GetEffectiveChangeTrackingMode(DefaultMaxDepthCount); }

        /// <summary>
        /// Mode used for this instance's own recording decisions. While tracking is disabled only
        /// the LogicalFieldValueChangeHandling bit survives, so comparisons keep their kind but
        /// TrackFieldValues and TrackChildReferences read as off and no originals are recorded.
        /// </summary>
        private ChangeTrackingModeFlags GetInternalChangeTrackingModeForCurrentInstance()
        {
            return _this.IgnoreChangeTrackingMonitor.IsSet ?
                ChangeTrackingModeFlags.None | (((IDataContainerElement)this).GetEffectiveChangeTrackingMode() & ChangeTrackingModeFlags.LogicalFieldValueChangeHandling)
                : ((IDataContainerElement)this).GetEffectiveChangeTrackingMode();
        }

        /// <summary>
        /// Dispose the returned object to leave the monitor. Changes made meanwhile are applied and
        /// raise events but are not recorded, so they do not show up in IsChanged.
        /// </summary>
        public IDisposable DisableChangeTrackingTemporarly() { return _this.IgnoreChangeTrackingMonitor.EnterWithSafeDisposable(); }

        /// <summary>
        /// Both start with the default depth budget; the explicit interface implementations below
        /// do the walk.
        /// </summary>
        public void AcceptChanges() { ((IDataContainerElement)this).AcceptChanges(DefaultMaxDepthCount); }
        public void DiscardChanges() { ((IDataContainerElement)this).DiscardChanges(DefaultMaxDepthCount); }

        /// <summary>
        /// Returns null for an unchanged container. Otherwise it lists each recorded field as
        /// {"name" 'original' : 'current'}, each replaced child reference the same way, and then
        /// the report of every dirty child with its lines indented by a tab so nesting stays
        /// readable. For example, field "a" changed from 1 to 2 yields {"a" '1' : '2'}.
        /// </summary>
        public string GenerateChangeTrackingDebugString()
        {
            if (IsChanged)
            {
                var strBuilder = new StringBuilder();
                strBuilder.Append($"{GetType().Name} KeyValue={KeyValue} IsChanged={IsChanged}");

                if (_this.OriginalFields is { Count: > 0 })
                {
                    bool isFirst = true;
                    strBuilder.AppendLine();
                    strBuilder.Append("ChangedFields: ");
                    foreach (var pair in _this.OriginalFields)
                    {
                        if (!isFirst)
                        {
                            strBuilder.Append(", ");
                        }
                        isFirst = false;
                        strBuilder.Append($"{{\"{pair.Key}\" '{GetAsLoggingValue(pair.Value)}' : '{GetAsLoggingValue(GetFieldValueOrNoValue(pair.Key))}'}}");
                    }
                }

                if (_this.OriginalChildren is { Count: > 0 })
                {
                    bool isFirst = true;
                    strBuilder.AppendLine();
                    strBuilder.Append("ChangedChildren: ");
                    foreach (var pair in _this.OriginalChildren)
                    {
                        if (!isFirst)
                        {
                            strBuilder.Append(", ");
                        }
                        isFirst = false;
                        strBuilder.Append($"{{\"{pair.Key}\" {GetAsLoggingValue(pair.Value)} : {GetAsLoggingValue(GetChild(pair.Key))}}}");
                    }
                }

                if (_this.Children != null)
                {
                    bool isFirst = true;
                    foreach (var childPair in _this.Children.Where(child => child.Value.IsChanged))
                    {
                        if (isFirst)
                        {
                            isFirst = false;
                            strBuilder.AppendLine();
                            strBuilder.Append("DirtyChildren: ");
                        }
                        strBuilder.AppendLine();
                        // A child whose report is null is shown as <No extended information>.
                        strBuilder.Append($"\"{childPair.Key}\": {(childPair.Value.GenerateChangeTrackingDebugString() ?? "<No extended information>").Replace(Environment.NewLine, Environment.NewLine + "\t")}");
                    }
                }

                return strBuilder.ToString();
            }
            return null;
        }

        /// <summary>
        /// Keeps a null value and the NoValue marker apart in log text.
        /// </summary>
        internal static string GetAsLoggingValue(object obj)
        {
            if (obj == null) return "<null>";
            if (obj == NoValue.Value) return "<no_value>";
            return obj.ToString();
        }

        /// <summary>
        /// Maps an absent field to NoValue.Value so callers can compare and record absence like any
        /// other value.
        /// </summary>
        private object GetFieldValueOrNoValue(string name)
        {
            if (!_this.Fields.TryGetValue(name, out var value))
            {
                value = NoValue.Value;
            }
            return value;
        }

        /// <summary>
        /// Resolves the mode once and caches it. With UseParentTrackingMode set and a parent
        /// present, the parent's effective mode is taken whole and this element's other flags are
        /// ignored; without a parent the own flags, UseParentTrackingMode included, are the result.
        /// Each step up the chain spends one unit of the depth budget.
        /// </summary>
        ChangeTrackingModeFlags IDataContainerElement.GetEffectiveChangeTrackingMode(int maxDepthCountCounter)
        {
            if (_this.ChangeTrackingModeCache.HasValue)
            {
                return _this.ChangeTrackingModeCache.Value;
            }

            HandleMaxDepthCountCounter(ref maxDepthCountCounter);
            if (Parent != null && ChangeTrackingMode.HasFlag(ChangeTrackingModeFlags.UseParentTrackingMode))
            {
                _this.ChangeTrackingModeCache = Parent.GetEffectiveChangeTrackingMode(maxDepthCountCounter);
            }
            else
            {
                _this.ChangeTrackingModeCache = _this.ChangeTrackingMode;
            }
            return _this.ChangeTrackingModeCache.Value;
        }

        /// <summary>
        /// Clears the recorded originals here and recursively in the children, skipping subtrees
        /// that are not dirty. _this.IsChanged is written to false first, so children turning clean
        /// find a matching parent flag and do not re-evaluate upward during the walk. It is then
        /// forced back to true so the final ReevaluateIsChangedState makes a real true-to-false
        /// transition through the setter, raising this container's change events and notifying its
        /// parent once.
        /// </summary>
        void IDataContainerElement.AcceptChanges(int maxDepthCountCounter)
        {
            if (IsChanged)
            {
                HandleMaxDepthCountCounter(ref maxDepthCountCounter);

                _this.IsChanged = false;
                _this.OriginalFields?.Clear();
                _this.OriginalChildren?.Clear();

                if (_this.Children != null)
                {
                    foreach (var child in _this.Children.Values)
                    {
                        child.AcceptChanges(maxDepthCountCounter);
                    }
                }
                _this.IsChanged = true;
                ((IDataContainerElement)this).ReevaluateIsChangedState();
            }
        }

        /// <summary>
        /// Restores the recorded field values and child references, raising field and child events
        /// for each restore, then discards recursively in the current children, which by then are
        /// the restored ones. The IsChanged handling matches AcceptChanges: cleared directly up
        /// front, forced to true and re-evaluated at the end so one transition is announced.
        /// </summary>
        void IDataContainerElement.DiscardChanges(int maxDepthCountCounter)
        {
            if (IsChanged)
            {
                HandleMaxDepthCountCounter(ref maxDepthCountCounter);

                _this.IsChanged = false;
                if (_this.OriginalFields != null)
                {
                    foreach (var item in _this.OriginalFields)
                    {
                        if (!_this.Fields.TryGetValue(item.Key, out var currentValue))
                        {
                            currentValue = NoValue.Value;
                        }
                        // Writes go straight to the dictionary rather than through the indexer, so
                        // restoring records no new originals.
                        OnNotifyFieldChanging(item.Key, currentValue, item.Value);

                        // An original of NoValue.Value means the field did not exist before, so
                        // restoring removes it.
                        if (item.Value == NoValue.Value)
                        {
                            _this.Fields.Remove(item.Key);
                        }
                        else
                        {
                            _this.Fields[item.Key] = item.Value;
                        }
                        OnNotifyFieldChanged(item.Key, currentValue, item.Value);
                    }
                    _this.OriginalFields.Clear();
                }

                if (_this.Children != null)
                {
                    if (_this.OriginalChildren != null)
                    {
                        foreach (var item in _this.OriginalChildren)
                        {
                            var currentValue = GetChild(item.Key);

                            OnNotifyChildChanging(item.Key, currentValue, item.Value, false);

                            // A null original child means the key had no child before, so
                            // discarding removes it. Restored children get this container set
                            // as their Parent again.
                            if (item.Value == null)
                            {
                                _this.Children.Remove(item.Key);
                            }
                            else
                            {
                                item.Value.Parent = this;
                                _this.Children[item.Key] = item.Value;
                            }

                            OnNotifyChildChanged(item.Key, currentValue, item.Value, false);
                        }
                        _this.OriginalChildren.Clear();
                    }

                    foreach (var child in _this.Children.Values)
                    {
                        child.DiscardChanges(maxDepthCountCounter);
                    }
                }
                _this.IsChanged = true;
                ((IDataContainerElement)this).ReevaluateIsChangedState();
            }
        }

        /// <summary>
        /// Clears this element's cache and, recursively, those of its children. Recursion only
        /// continues below an element whose cache held a value.
        /// </summary>
        void IDataContainerElement.InvalidateChangeTrackingModeCache()
        {
            if (_this.ChangeTrackingModeCache.HasValue)
            {
                _this.ChangeTrackingModeCache = null;
                if (_this.Children != null)
                {
                    foreach (var child in _this.Children.Values)
                    {
                        child.InvalidateChangeTrackingModeCache();
                    }
                }
            }
        }

        /// <summary>
        /// Dirty when any field original or child original is recorded, or any child is dirty.
        /// Example: after field a goes from 1 to 2, OriginalFields holds {a:1} and the result is
        /// true; setting a back to 1 removes that entry and, with no other entries or dirty
        /// children, the result is false.
        /// </summary>
        void IDataContainerElement.ReevaluateIsChangedState()
        {
            IsChanged = (_this.OriginalFields != null && _this.OriginalFields.Count > 0)
                        || (_this.OriginalChildren != null && _this.OriginalChildren.Count > 0)
                        || (_this.Children != null && _this.Children.Values.Any(child => child.IsChanged));
        }

        #endregion

        #endregion

        #region Properties

        #region KeyValue

        public string KeyValue
        {
            get { return _this.KeyValue; }
            // Header values are not change tracked: they raise property notifications but record
            // no originals and do not affect IsChanged.
            set
            {
                if (KeyValue != value)
                {
                    OnNotifyPropertyChanging();
                    _this.KeyValue = value;
                    OnNotifyPropertyChanged();
                }
            }
        }

        #endregion

        #region UuidValue

        public string UuidValue
        {
            get { return _this.UuidValue; }
            set
            {
                if (UuidValue != value)
                {
                    OnNotifyPropertyChanging();
                    _this.UuidValue = value;
                    OnNotifyPropertyChanged();
                }
            }
        }

        #endregion

        #region LastUpdated

        public DateTime? LastUpdated
        {
            get { return _this.LastUpdated; }
            set
            {
                if (LastUpdated != value)
                {
                    OnNotifyPropertyChanging();
                    _this.LastUpdated = value;
                    OnNotifyPropertyChanged();
                }
            }
        }

        #endregion

        #region VersionStamp

        public string VersionStamp
        {
            get { return _this.VersionStamp; }
            set
            {
                if (VersionStamp != value)
                {
                    OnNotifyPropertyChanging();
                    _this.VersionStamp = value;
                    OnNotifyPropertyChanged();
                }
            }
        }

        #endregion

        #region State

        public DataContainerState State
        {
            get { return _this.State; }
            // Untracked like the other header values; the constructor starts it at Undefined.
            set
            {
                if (State != value)
                {
                    OnNotifyPropertyChanging();
                    _this.State = value;
                    OnNotifyPropertyChanged();
                }
            }
        }

        #endregion

        #endregion

        #region Fields and children

        public IEnumerable<string> FieldNames
        {
            get { return _this.Fields.Keys; }
        }

        /// <summary>
        /// Goes through ChildrenContainer, so reading creates an empty children dictionary when
        /// none exists. The result is a live view of that Dictionary, which cannot be enumerated
        /// while children are added or removed.
        /// </summary>
        public IEnumerable<IDataContainerElement> Children
        {
            get { return ChildrenContainer.Values; }
        }

        public IEnumerable<KeyValuePair<string, object>> FieldEntries
        {
            get { return _this.Fields; }
        }

        public IEnumerable<KeyValuePair<string, IDataContainerElement>> ChildEntries
        {
            get { return ChildrenContainer; }
        }

        /// <summary>
        /// Reading this creates the originals dictionary if absent; the read-only wrapper shows
        /// later changes because it wraps rather than copies.
        /// </summary>
        public IEnumerable<KeyValuePair<string, object>> OriginalFieldValues => new ReadOnlyDictionary<string, object>(OriginalFields);

        public IEnumerable<KeyValuePair<string, IDataContainerElement>> OriginalChildrenValues => new ReadOnlyDictionary<string, IDataContainerElement>(OriginalChildren);

        [CanBeNull]
        public IDataContainerElement GetChild(string name)
        {
            // Returns null for an unknown name without creating the children dictionary.
            IDataContainerElement value = null;
            _this.Children?.TryGetValue(name, out value);
            return value;
        }

        /// <summary>
        /// Untracked like FillChild; an existing child under the name is left in place.
        /// </summary>
        public void FillChildIfNotExists(string name, IDataContainerElement child)
        {
            if (!ChildrenContainer.ContainsKey(name))
            {
                FillChild(name, child);
            }
        }

        /// <summary>
        /// Attaches a child without recording an original or raising child events. The parent flag
        /// is re-evaluated only when the new child is dirty and this container is not, since only
        /// then can IsChanged flip. A previous child under the same name is overwritten without its
        /// Parent being cleared.
        /// </summary>
        public void FillChild(string name, [NotNull] IDataContainerElement value)
        {
            if (value == null) throw new ArgumentNullException(nameof(value));

            value.Parent = this;
            ChildrenContainer[name] = value;
            if (!IsChanged && value.IsChanged)
            {
                ((IDataContainerElement)this).ReevaluateIsChangedState();
            }
        }

        /// <summary>
        /// Tracked replacement; a null child removes the entry. becameChanged is true when an
        /// original reference was recorded or dropped, or when old and new child differ in their
        /// dirty flag (with no old child, when the new one is dirty), since any of these can flip
        /// IsChanged. The old child is detached unless it is the same element or shares its state,
        /// so setting an equivalent child does not orphan it.
        /// </summary>
        public void SetChild(string name, IDataContainerElement child)
        {
            if (name == null) throw new ArgumentNullException(nameof(name));

            if (child == null)
            {
                RemoveChild(name);
                return;
            }

            var oldValue = GetChild(name);

            OnNotifyChildChanging(name, oldValue, null, false);

            var becameChanged = CheckOriginalChildrenContainer(name, oldValue, child) || (oldValue != null ? oldValue.IsChanged != child.IsChanged : child.IsChanged);

            if (oldValue != null && !DataContainerElementReferenceEquals(oldValue, child))
            {
                oldValue.Parent = null;
            }

            child.Parent = this;
            ChildrenContainer[name] = child;

            if (becameChanged)
            {
                ((IDataContainerElement)this).ReevaluateIsChangedState();
            }

            OnNotifyChildChanged(name, oldValue, child, false);
        }


        /// <summary>
        /// Returns false without events for an unknown name. Otherwise it records the removed child
        /// as original under TrackChildReferences, detaches it, and re-evaluates when an original
        /// changed or the child was dirty, because removing a dirty child can make this container
        /// clean.
        /// </summary>
        public bool RemoveChild(string name)
        {
            if (_this.Children != null && _this.Children.TryGetValue(name, out var child))
            {
                OnNotifyChildChanging(name, child, null, false);

                var becameChanged = CheckOriginalChildrenContainer(name, child, null) || child.IsChanged;

                _this.Children.Remove(name);
                child.Parent = null;

                if (becameChanged)
                {
                    ((IDataContainerElement)this).ReevaluateIsChangedState();
                }

                OnNotifyChildChanged(name, child, null, false);

                return true;
            }
            return false;
        }

        public bool ContainsField(string name)
        {
            return _this.Fields.ContainsKey(name);
        }

        public bool ContainsChild(string name)
        {
            return _this.Children != null && _this.Children.ContainsKey(name);
        }

        public bool TryGetValue(string name, out object value)
        {
            return _this.Fields.TryGetValue(name, out value);
        }

        /// <summary>
        /// Reading yields null for an absent field, so a stored null and absence look the same;
        /// ContainsField or TryGetValue tell them apart.
        /// </summary>
        public object this[string name]
        {
            get
            {
                _this.Fields.TryGetValue(name, out var value);
                return value;
            }
            // Assigning NoValue.Value deletes the field, and values equal by plain Equals are
            // ignored. Otherwise events wrap the write, and CheckOriginalField decides whether the
            // originals changed; only then is IsChanged re-evaluated. Example: a=1 set to 2
            // records {a:1}; set to 3 leaves {a:1} and skips re-evaluation; set back to 1 removes
            // the entry and re-evaluates.
            set
            {
                var oldValue = GetFieldValueOrNoValue(name);
                if (!Equals(oldValue, value))
                {
                    OnNotifyFieldChanging(name, oldValue, value);

                    var becameChanged = CheckOriginalField(name, oldValue, value);

                    if (value == NoValue.Value)
                    {
                        _this.Fields.Remove(name);
                    }
                    else
                    {
                        _this.Fields[name] = value;
                    }

                    if (becameChanged)
                    {
                        ((IDataContainerElement)this).ReevaluateIsChangedState();
                    }

                    OnNotifyFieldChanged(name, oldValue, value);
                }
            }
        }

        /// <summary>
        /// Comparison used when LogicalFieldValueChangeHandling is on; see
        /// ExtendedFieldValueEquilityCheck.
        /// </summary>
        private bool ExtendedEquilityCheck(object obj1, object obj2)
        {
            return LikeComparer.Default.Equals(obj1, obj2);
        }

        /// <summary>
        /// Writes directly: no events, no originals, no IsChanged update, and a NoValue.Value
        /// argument is stored rather than removing the field. Filled data therefore does not count
        /// as a change.
        /// </summary>
        public void Fill(string name, object value)
        {
            _this.Fields[name] = value;
        }

        /// <summary>
        /// Pairs by index; values needs at least as many entries as names, and extra values are
        /// ignored.
        /// </summary>
        public void Fill([NotNull] string[] names, [NotNull] object[] values)
        {
            if (names == null) throw new ArgumentNullException(nameof(names));

            for (var i = 0; i < names.Length; i++)
            {
                Fill(names[i], values[i]);
            }
        }

        /// <summary>
        /// Stops when names run out, ignoring extra values. Running out of values throws after the
        /// preceding pairs have already been written.
        /// </summary>
        public void Fill([NotNull] IEnumerable<string> names, [NotNull] IEnumerable<object> values)
        {
            if (names == null) throw new ArgumentNullException(nameof(names));
            if (values == null) throw new ArgumentNullException(nameof(values));

            using (var nameEnum = names.GetEnumerator())
            using (var valueEnum = values.GetEnumerator())
            {
                while (nameEnum.MoveNext())
                {
                    if (!valueEnum.MoveNext())
                    {
                        throw new ArgumentException("Missing value item", nameof(values));
                    }
                    Fill(nameEnum.Current, valueEnum.Current);
                }
            }
        }

        /// <summary>
        /// Same untracked write for each pair in enumeration order; a repeated key keeps the last
        /// value.
        /// </summary>
        public void Fill<T>([NotNull] IEnumerable<KeyValuePair<string, T>> nameValues)
        {
            if (nameValues == null) throw new ArgumentNullException(nameof(nameValues));

            foreach (var item in nameValues)
            {
                Fill(item.Key, item.Value);
            }
        }

        /// <summary>
        /// True only for a field with a recorded original, which a change back to the original
        /// value removes.
        /// </summary>
        public bool FieldIsChanged(string name) { return _this.OriginalFields != null && _this.OriginalFields.ContainsKey(name); }

        /// <summary>
        /// A child counts as changed when its reference was replaced or, failing that, when the
        /// current child itself is dirty.
        /// </summary>
        public bool ChildIsChanged(string name)
        {
            var isChanged = _this.OriginalChildren != null && _this.OriginalChildren.ContainsKey(name);
            if (!isChanged)
            {
                var child = GetChild(name);
                if (child != null)
                {
                    isChanged = child.IsChanged;
                }
            }
            return isChanged;
        }

        #endregion

        #region Cloning

        /// <summary>
        /// Produces a plain DataContainer, whatever the runtime type, holding the same field value
        /// objects and recursively cloned children. Values go in through Fill and FillChild, so no
        /// originals are copied and the clone's own IsChanged starts false. Header values,
        /// annotations and the tracking mode are carried over; Parent and event subscribers are
        /// not.
        /// </summary>
        public virtual IDataContainerElement Clone()
        {
            var clone = new DataContainer(_this.Fields.Count, _this.Children?.Count ?? 0)
            {
                KeyValue = KeyValue,
                State = State,
                UuidValue = UuidValue,
                LastUpdated = LastUpdated,
                VersionStamp = VersionStamp
            };

            foreach (var field in _this.Fields)
            {
                clone.Fill(field.Key, field.Value);
            }

            if (_this.Children != null)
            {
                foreach (var child in _this.Children)
                {
                    clone.FillChild(child.Key, child.Value.Clone());
                }
            }
            CloneAnnotationsTo(clone);
            clone.ChangeTrackingMode = ChangeTrackingMode;

            return clone;
        }

        #endregion

        #region Value/Child casting operations.

        /// <summary>
        /// Null, absent and NoValue.Value fields give default(T); a value already of type T is
        /// returned as is. Enum targets are converted from the value's text, first by EnumHelpers
        /// and, if that throws, by Enum.Parse ignoring case, whose own failure propagates. Any
        /// other mismatch throws NotSupportedException; no numeric or string conversion is
        /// attempted.
        /// </summary>
        public T GetValue<T>(string name)
        {
            var val = this[name];

            if (val == null || val == NoValue.Value)
            {
                return default(T);
            }
            else if (val is T value)
            {
                return value;
            }
            else
            {
                var t = default(T);
                // For an enum type default(T) boxes to an enum value, which is how T is recognised
                // as an enum; for a nullable enum it is null and this branch is skipped.
                if (t is Enum)
                {
                    try
                    {
                        return EnumHelpers<T>.Convert(val.ToString());
                    }
                    catch (Exception ex)
                    {
                        GetValueEnumParseErrorThresholdLogger.LogVerbose("Failed to cast enum value '{0}' to '{1}' with EnumHelper: {2}", val, typeof(T).Name, ex);
                        return (T)Enum.Parse(t.GetType(), val.ToString(), true);
                    }
                }
                
                throw new NotSupportedException($"Unable to cast '{val.GetType().Name}' to '{typeof(T).Name}'.");
            }
        }

        /// <summary>
        /// Non-generic variant without the EnumHelpers step: enums go straight to Enum.Parse
        /// ignoring case, and a value whose runtime type is asType or derived from it is returned
        /// unchanged.
        /// </summary>
        public object GetValue(string name, [NotNull] Type asType)
        {
            if (asType == null) throw new ArgumentNullException(nameof(asType));

            var val = this[name];

            if (val == null || val == NoValue.Value)
            {
                return null;
            }

            if (val.GetType().IsSameOrSubclassOf(asType))
            {
                return val;
            }

            if (asType.IsEnum)
            {
                return Enum.Parse(asType, val.ToString(), true);
            }

            throw new NotSupportedException($"Unable to cast '{val.GetType().Name}' to '{asType.Name}'.");
        }

        public T GetChild<T>(string name) where T : class, IDataContainerElement, new() { return GetChild<T>(name, null); }

        /// <summary>
        /// Returns the child under name as T. When CastAs yields null, the optional factory
        /// supplies one, which is attached and stored without recording an original, so the
        /// container does not become changed. ChildChanged is raised only when nothing was stored
        /// before, flagged as default value initialization so PropertyChanged is suppressed, and no
        /// ChildChanging precedes it. Without a factory, or if it returns null, the result is
        /// default(T) and nothing is stored.
        /// </summary>
        public T GetChild<T>(string name, Func<T> createDefaultValue) where T : class, IDataContainerElement, new()
        {
            if (name == null) throw new ArgumentNullException(nameof(name));

            var obj = GetChild(name);
            var typedObj = obj.CastAs<T>();
            if (typedObj == null)
            {
                if (createDefaultValue != null)
                {
                    typedObj = createDefaultValue();
                    if (typedObj == null)
                    {
                        return default(T);
                    }
                    typedObj.Parent = this;
                }
                else
                {
                    return default(T);
                }
            }

            if (obj != typedObj)
            {
                ChildrenContainer[name] = typedObj;
                if (obj == null)
                {
                    OnNotifyChildChanged(name, null, typedObj, true);
                }
            }
            return typedObj;
        }

        /// <summary>
        /// Takes its arguments in reverse order compared with SetChild(string,
        /// IDataContainerElement) and forwards to it.
        /// </summary>
        public void SetChild<T>(T child, string name) where T : class, IDataContainerElement, new() { SetChild(name, child); }

        #endregion

        #region IValueContainer Member

        #region Notification

        #region PropertyChanging

        public event PropertyChangingEventHandler PropertyChanging
        {
            add { _this.PropertyChangingEvent += value; }
            remove { _this.PropertyChangingEvent -= value; }
        }

        /// <summary>
        /// CallerMemberName supplies the property name when called from a setter; field and child
        /// events pass their own name instead.
        /// </summary>
        [NotifyPropertyChangedInvocator]
        protected virtual void OnNotifyPropertyChanging([CallerMemberName]string info = null)
        {
            _this.OnPropertyChangingEvent(this, new PropertyChangingEventArgs(info));
        }

        #endregion

        #region PropertyChanged

        public event PropertyChangedEventHandler PropertyChanged
        {
            add { _this.PropertyChangedEvent += value; }
            remove { _this.PropertyChangedEvent -= value; }
        }

        [NotifyPropertyChangedInvocator]
        protected virtual void OnNotifyPropertyChanged([CallerMemberName]string info = null)
        {
            _this.OnPropertyChangedEvent(this, new PropertyChangedEventArgs(info));
        }

        #endregion

        #region FieldChanging

        public event FieldChangingEventHandler FieldChanging
        {
            add { _this.FieldChangingEvent += value; }
            remove { _this.FieldChangingEvent -= value; }
        }

        /// <summary>
        /// Also raises PropertyChanging under the field name, so PropertyChanging listeners see
        /// each field change.
        /// </summary>
        protected virtual void OnNotifyFieldChanging(string info, object oldValue, object newValue)
        {
            _this.OnFieldChangingEvent(this, new FieldChangingEventArgs(info, oldValue, newValue));
            OnNotifyPropertyChanging(info);
        }

        #endregion

        #region FieldChanged

        public event FieldChangedEventHandler FieldChanged
        {
            add { _this.FieldChangedEvent += value; }
            remove { _this.FieldChangedEvent -= value; }
        }

        protected virtual void OnNotifyFieldChanged(string info, object oldValue, object newValue)
        {
            _this.OnFieldChangedEvent(this, new FieldChangedEventArgs(info, oldValue, newValue));
            OnNotifyPropertyChanged(info);
        }

        #endregion

        #region ChildChanging

        public event ChildChangingEventHandler ChildChanging
        {
            add { _this.ChildChangingEvent += value; }
            remove { _this.ChildChangingEvent -= value; }
        }

        /// <summary>
        /// childChangedDuringDefaultValueInitialization suppresses the PropertyChanging echo while
        /// still raising the child event.
        /// </summary>
        protected virtual void OnNotifyChildChanging(string info, IDataContainerElement oldValue, IDataContainerElement newValue, bool childChangedDuringDefaultValueInitialization)
        {
            _this.OnChildChangingEvent(this, new ChildChangingEventArgs(info, oldValue, newValue, childChangedDuringDefaultValueInitialization));
            if (!childChangedDuringDefaultValueInitialization)
            {
                OnNotifyPropertyChanging(info);
            }
        }

        #endregion

        #region ChildChanged

        public event ChildChangedEventHandler ChildChanged
        {
            add { _this.ChildChangedEvent += value; }
            remove { _this.ChildChangedEvent -= value; }
        }

        protected virtual void OnNotifyChildChanged(string info, IDataContainerElement oldValue, IDataContainerElement newValue, bool childChangedDuringDefaultValueInitialization)
        {
            _this.OnChildChangedEvent(this, new ChildChangedEventArgs(info, oldValue, newValue, childChangedDuringDefaultValueInitialization));
            if (!childChangedDuringDefaultValueInitialization)
            {
                OnNotifyPropertyChanged(info);
            }
        }
        #endregion

        #endregion Notification

        #region Safe wrapper for optional member

        /// <summary>
        /// These wrappers create the optional dictionaries on first access. Code that must not
        /// allocate on a read checks the _this members for null instead.
        /// </summary>
        [NotNull]
        private StringKeyedSerializableDictionary<object> OriginalFields => _this.OriginalFields ?? (_this.OriginalFields = new StringKeyedSerializableDictionary<object>());
        [NotNull]
        private Dictionary<string, IDataContainerElement> ChildrenContainer => _this.Children ?? (_this.Children = new Dictionary<string, IDataContainerElement>());
        [NotNull]
        private Dictionary<string, IDataContainerElement> OriginalChildren => _this.OriginalChildren ?? (_this.OriginalChildren = new Dictionary<string, IDataContainerElement>());

        #endregion

        #endregion

        #region IXmlSerializable Member

        public XmlSchema GetSchema()
        {
            return null;
        }

        /// <summary>
        /// Reads the layout WriteXml produces: a DataContainer element with a KeyValue attribute, a
        /// Fields element handed to the dictionary's own ReadXml, and a Children element. From any
        /// other start element it skips forward to the next DataContainer. Only KeyValue, fields
        /// and children are read; the other header values keep their current values, and apart from
        /// the KeyValue setter nothing goes through tracking.
        /// </summary>
        public void ReadXml(XmlReader reader)
        {
            if (reader == null) return;

            if (!reader.IsStartElement()) return;

            if (reader.LocalName != "DataContainer")
            {
                reader.ReadToFollowing("DataContainer");
            }

            KeyValue = reader.GetAttribute("KeyValue");

            using (var subTreeReader = reader.ReadSubtree())
            {
                // Captured before Read, because once the reader has moved past the start tag it
                // can no longer tell whether the root was empty.
                var isEmptyElement = subTreeReader.IsEmptyElement;

                subTreeReader.Read(); // Skips header
                if (isEmptyElement) return;

                if (subTreeReader.LocalName != "Fields")
                {
                    subTreeReader.ReadToFollowing("Fields");
                }
                _this.Fields.ReadXml(subTreeReader);

                if (subTreeReader.LocalName != "Children")
                {
                    subTreeReader.ReadToFollowing("Children");
                }
                using (var childReader = subTreeReader.ReadSubtree())
                {
                    childReader.MoveToContent();
                    ReadChildren(childReader);
                }
            }

        }

        /// <summary>
        /// Each child is stored under its wrapper element's name, e.g.
        /// &lt;Children&gt;&lt;address&gt;&lt;DataContainer
        /// KeyValue="1"&gt;...&lt;/DataContainer&gt;&lt;/address&gt;&lt;/Children&gt; yields child
        /// "address", unless the inner element has a key attribute, which wins. Only DataContainer
        /// and DataContainerSet payloads are read; other wrappers are passed over. After each
        /// wrapper the reader consumes its end tag and skips whitespace before testing for the
        /// Children end tag.
        /// </summary>
        private void ReadChildren(XmlReader reader)
        {
            var isEmptyElement = reader.IsEmptyElement;

            // Skip and move to the next element 
            reader.Read();

            if (isEmptyElement) return;

            // Loop through the childs
            while (reader.NodeType != XmlNodeType.EndElement)
            {
                using (var subTreeReader = reader.ReadSubtree())
                {
                    // Get subnode header
                    subTreeReader.Read();
                    var key = subTreeReader.LocalName;

                    // Go to node content...
                    subTreeReader.Read();

                    if (subTreeReader.LocalName == "DataContainer" ||
                        subTreeReader.LocalName == "DataContainerSet")
                    {
                        IDataContainerElement element;
                        if (subTreeReader.LocalName == "DataContainer")
                        {
                            element = new DataContainer();
                        }
                        else
                        {
                            element = new DataContainerSet();
                        }
                        key = GetKey(subTreeReader, key);
                        element.ReadXml(subTreeReader);
                        element.Parent = this;

                        // Add rather than the indexer: a repeated key in the XML throws, and no
                        // original is recorded.
                        ChildrenContainer.Add(key, element);
                    }
                }
                // Once the subtree reader is disposed, the outer reader sits on the wrapper's end
                // tag, which is consumed here.
                reader.ReadEndElement();
                reader.MoveToContent();
            }
            // Consumes the Children end tag.
            reader.ReadEndElement();
        }

        /// <summary>
        /// Writes KeyValue, the fields and the children; State, UuidValue, LastUpdated,
        /// VersionStamp and annotations are not written, so a round trip does not carry them.
        /// </summary>
        public void WriteXml(XmlWriter writer)
        {
            if (writer == null) return;

            // Write DataContainer
            writer.WriteStartElement("DataContainer");
            writer.WriteAttributeString("KeyValue", KeyValue);

            // Write fields
            writer.WriteStartElement("Fields");
            _this.Fields.WriteXml(writer);
            writer.WriteEndElement();

            WriteChildren(writer);
            writer.WriteEndElement();
        }

        /// <summary>
        /// Child names become element names, so they must be valid XML names for the output to be
        /// readable by ReadChildren.
        /// </summary>
        private void WriteChildren(XmlWriter writer)
        {
            // Write children
            writer.WriteStartElement("Children");
            foreach (var pair in ChildrenContainer)
            {
                writer.WriteStartElement(pair.Key);
                pair.Value.WriteXml(writer);
                writer.WriteEndElement();
            }
            writer.WriteEndElement();
        }

        /// <summary>
        /// Reads from the reader's current element and returns oldKey when the attribute is absent.
        /// </summary>
        private string GetKey(XmlReader reader, string oldKey)
        {
            if (reader == null) throw new ArgumentNullException(nameof(reader));

            var key = reader.GetAttribute("key");
            return key ?? oldKey;
        }

        #endregion

        #region IOriginalDataAccessor members

        /// <summary>
        /// Rebuilds this container's field originals as if its changes had been made on top of
        /// originalData's unchanged state, where originalData's recorded originals win over its
        /// current values. It is skipped when both share state or field tracking is off for this
        /// instance. Example: originalData holds a=1 with original a=0 and this holds a=5, so a's
        /// original here becomes 0; a field b=2 held only by originalData is recorded as b=2,
        /// marking it deleted here.
        /// </summary>
        public void RestoreOriginalsFields([NotNull] DataContainer originalData)
        {
            if (originalData == null) throw new ArgumentNullException(nameof(originalData));

            if (IsCreatedFrom(originalData)) return;
            if (!GetInternalChangeTrackingModeForCurrentInstance().HasFlag(ChangeTrackingModeFlags.TrackFieldValues)) return;

            _this.OriginalFields?.Clear();

            if (originalData._this.OriginalFields != null && originalData._this.OriginalFields.Any())
            {
                // detect new deleted fields which must be marked as changed
                foreach (var changedField in originalData.OriginalFields.Where(o => o.Value != NoValue.Value && !_this.Fields.ContainsKey(o.Key)))
                {
                    OriginalFields[changedField.Key] = changedField.Value;
                }
            }

            // detect new added fields which must be marked as changed)
            foreach (var changedField in originalData._this.Fields.Where(o => !_this.Fields.ContainsKey(o.Key) && !(_this.OriginalFields?.ContainsKey(o.Key) ?? false)))
            {
                OriginalFields[changedField.Key] = changedField.Value;
            }

            // detect changed field values
            foreach (var field in _this.Fields)
            {
                // Original value lookup order: originalData's recorded original, then its current
                // value, else NoValue.Value meaning the field is new here.
                if (!((originalData._this.OriginalFields != null && originalData._this.OriginalFields.TryGetValue(field.Key, out var originalValue)) ||
                      (originalData._this.Fields.TryGetValue(field.Key, out originalValue))))
                {
                    originalValue = NoValue.Value;
                }
                if (!ExtendedFieldValueEquilityCheck(originalValue, field.Value))
                {
                    OriginalFields[field.Key] = originalValue;
                }
            }
        }

        /// <summary>
        /// Returns whether the originals map changed, which is when IsChanged may flip. On the
        /// first change of a field the old value is stored if TrackFieldValues is on; a later
        /// change back to that stored value deletes the entry; a change between two non-original
        /// values returns false. Comparisons use the equality chosen by the tracking mode, so with
        /// LogicalFieldValueChangeHandling values the comparer deems alike count as no change.
        /// </summary>
        private bool CheckOriginalField(string name, object oldValue, object newValue)
        {
            if (!ExtendedFieldValueEquilityCheck(oldValue, newValue))
            {
                if (_this.OriginalFields == null || !_this.OriginalFields.TryGetValue(name, out var originalValue))
                {
                    if (GetInternalChangeTrackingModeForCurrentInstance().HasFlag(ChangeTrackingModeFlags.TrackFieldValues))
                    {
                        OriginalFields.Add(name, oldValue);
                        return true;
                    }
                }
                else if (ExtendedFieldValueEquilityCheck(originalValue, newValue))
                {
                    _this.OriginalFields?.Remove(name);
                    return true;
                }
            }
            return false;
        }

        private bool ExtendedFieldValueEquilityCheck(object val1, object val2)
        {
            return GetInternalChangeTrackingModeForCurrentInstance().HasFlag(ChangeTrackingModeFlags.LogicalFieldValueChangeHandling)
                ? ExtendedEquilityCheck(val1, val2)
                : Equals(val1, val2);
        }

        /// <summary>
        /// Same scheme for child references, gated by TrackChildReferences and compared with
        /// DataContainerElementReferenceEquals; an absent old child is stored as null.
        /// </summary>
        private bool CheckOriginalChildrenContainer(string name, IDataContainerElement oldValue, IDataContainerElement newValue)
        {
            if (!DataContainerElementReferenceEquals(oldValue, newValue))
            {
                if (_this.OriginalChildren == null || !_this.OriginalChildren.TryGetValue(name, out var originalValue))
                {
                    if (GetInternalChangeTrackingModeForCurrentInstance().HasFlag(ChangeTrackingModeFlags.TrackChildReferences))
                    {
                        OriginalChildren.Add(name, oldValue);
                        return true;
                    }
                }
                else if (DataContainerElementReferenceEquals(originalValue, newValue))
                {
                    _this.OriginalChildren?.Remove(name);
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Treats an element and one sharing its state through CreateFrom as the same reference;
        /// two nulls are equal by ReferenceEquals.
        /// </summary>
        internal static bool DataContainerElementReferenceEquals(IDataContainerElement a, IDataContainerElement b)
        {
            if (ReferenceEquals(a, b))
            {
                return true;
            }

            return a != null && b != null && a.IsCreatedFrom(b);
        }

        /// <summary>
        /// Throws once the budget reaches zero and otherwise spends one unit. Example: starting at
        /// 1000, a walk may descend through 1000 levels; the call at level 1001 receives 0 and
        /// throws.
        /// </summary>
        internal static void HandleMaxDepthCountCounter(ref int maxDepthCountCounter)
        {
            if (maxDepthCountCounter <= 0)
            {
                throw new NotSupportedException("Possible circular problem detected. Data container element depth count counter is 0.");
            }
            maxDepthCountCounter--;
        }

        #endregion

        #region ToString methods

        public override string ToString()
        {
            return $"{GetType().Name} KeyValue={KeyValue}, IsChanged={IsChanged}";
        }

        #endregion

        #region DataContainerfunction

        /// <summary>
        /// Combines field values and, recursively, child hashes in dictionary enumeration order;
        /// names, header values and IsChanged take no part.
        /// </summary>
        public int GetHash()
        {
            var builder = new HashCodeBuilder();

            foreach (var field in _this.Fields)
            {
               builder.Add(field.Value);
            }

            if (_this.Children != null)
            {
                foreach (var child in _this.Children)
                {
                    builder.Add(child.Value.GetHash());
                }
            }

            return builder.HashCode;
        }

        #endregion

        #region Private helper methods

        /// <summary>
        /// Generische Methode, um eine Herabstufung beim Parsen zu verhindern.
        /// </summary>
        /// <typeparam name="TTarget">A type derrived from Enum</typeparam>
        private static class EnumHelpers<TTarget>
        {
            /// <summary>
            /// Names maps each member name, case-insensitively, to its value; Values maps the
            /// underlying number as text to the member. Both are built once per enum type in the
            /// static constructor.
            /// </summary>
            private static readonly Dictionary<string, TTarget> Names;
            private static readonly Dictionary<string, TTarget> Values;

            static EnumHelpers()
            {
                Names = Enum.GetNames(typeof(TTarget)).ToDictionary(x => x, x => (TTarget)Enum.Parse(typeof(TTarget), x), StringComparer.OrdinalIgnoreCase);

                var values = Enum.GetValues(typeof(TTarget));
                Values = new Dictionary<string, TTarget>(values.Length);
                foreach (var val in values)
                {
                    // ChangeType to the underlying type makes ToString produce the number instead
                    // of the member name.
                    Values.Add(System.Convert.ChangeType(val, typeof(TTarget).GetEnumUnderlyingType()).ToString(), (TTarget)val);
                }
            }

            /// <summary>
            /// Tries a name first, then the numeric text; an unknown string throws
            /// KeyNotFoundException, which GetValue&lt;T&gt; catches for its Enum.Parse fallback.
            /// Example: with a member Second = 2, both "second" and "2" return Second.
            /// </summary>
            public static TTarget Convert(string value)
            {
                if (!Names.TryGetValue(value, out var result))
                {
                    return Values[value];
                }
                return result;
            }
        }

        /// <summary>
        /// Pushes the flip upward first: the parent re-evaluates only if its flag now differs,
        /// which in turn may reach its own parent. Example: a field change makes a grandchild
        /// dirty, its clean parent re-evaluates to dirty, and so does the grandparent. This
        /// container's own IsChangedStateChanged and PropertyChanged events follow after the
        /// ancestors have updated.
        /// </summary>
        private void OnIsChangedStateChanged()
        {
            if (Parent != null && IsChanged != Parent.IsChanged)
            {
                Parent.ReevaluateIsChangedState();
            }
            _this.OnIsChangedStateChangedEvent(this, EventArgs.Empty);
            OnNotifyPropertyChanged(nameof(IsChanged));
        }

        #endregion
    }
}
