/*
 * Subscribes to the change events of a DataContainer or DataContainerSet and of the elements below
 * it, and re-raises each one through its own events with the original sender and arguments. Field,
 * child and collection notifications also raise the combined DataContentChanging or
 * DataContentChanged event right after the specific one. When a child is replaced, or set items
 * are added, removed or replaced, the listener unhooks the outgoing elements and hooks the
 * incoming ones, so the watched tree follows the data. Dispose walks the tree as it stands and
 * removes handlers along the same path the registration took, which balances only if both take the
 * same branches.
 */
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.ComponentModel;
using System.Linq;
using JetBrains.Annotations;
using Renlarex.Core.Data;

namespace Renlarex.Core.Tools
{
    public class DataContainerElementEventListener : IDisposable
    {
        /// <summary>
        /// Keys of the root container's direct children whose own descendants are not watched. Such
        /// a child still reports its own field, property and child events, but the listener does
        /// not descend into it or re-register under it. Only the root level consults this list;
        /// deeper levels pass null. Example: with ["Details"], a root child under key Details is
        /// hooked alone, while a sibling under Header is hooked with its whole subtree.
        /// </summary>
        private IList<string> _ignoreSubChildrens; 
        
        /// <summary>
        /// The element passed to the constructor; Dispose sets it to null.
        /// </summary>
        public IDataContainerElement ContainerElement { get; private set; }

        /// <summary>
        /// Raised after each DataFieldChanging, DataChildChanging or DataCollectionChanging, with
        /// the same sender and arguments, so one subscription covers field, child and collection
        /// changes.
        /// </summary>
        public event EventHandler<EventArgs> DataContentChanging;
        public event EventHandler<EventArgs> DataContentChanged;
        public event EventHandler<FieldChangingEventArgs> DataFieldChanging;
        public event EventHandler<FieldChangedEventArgs> DataFieldChanged;
        public event EventHandler<ChildChangingEventArgs> DataChildChanging;
        public event EventHandler<ChildChangedEventArgs> DataChildChanged;
        public event EventHandler<NotifyCollectionChangingEventArgs> DataCollectionChanging;
        public event EventHandler<NotifyCollectionChangedEventArgs> DataCollectionChanged;
        public event EventHandler<EventArgs> IsChangedStateChanged;
        public event EventHandler<PropertyChangingEventArgs> PropertyChanging;
        public event EventHandler<PropertyChangedEventArgs> PropertyChanged;
        

        /// <summary>
        /// Watches the whole tree below containerElement with no keys excluded.
        /// </summary>
        public DataContainerElementEventListener([NotNull] IDataContainerElement containerElement)
            : this(containerElement, null)
        {
        }
        
        public DataContainerElementEventListener([NotNull] IDataContainerElement containerElement, [CanBeNull] IEnumerable<string> ignoreSubChildrens)
        {
            if (containerElement == null)
                throw new ArgumentNullException("containerElement");

            ContainerElement = containerElement;
            // Copied into a list so later changes to the caller's sequence do not affect which
            // children are skipped; null means none are skipped.
            _ignoreSubChildrens = ignoreSubChildrens?.ToList();
            
            // A DataContainer root is tested first and is the only kind that gets the ignore list;
            // a set root is walked completely; any other element type is rejected with
            // NotSupportedException.
            var dataContainer = containerElement as DataContainer;
            if (dataContainer != null)
            {
                RegisterChangeEvents(dataContainer, true, _ignoreSubChildrens);
                return;
            }

            var dataSet = containerElement as DataContainerSet;
            if (dataSet != null)
            {
                RegisterChangeEvents(dataSet, true);
                return;
            }
            
            throw new NotSupportedException(string.Format("{0} is not supported.", ContainerElement.GetType().FullName));
        }

        /// <summary>
        /// Hooks the container's own events. When registerEventsOnChildren is true, it attaches the
        /// ChildChanged handler that keeps child subscriptions up to date and recurses into each
        /// current child entry; with false, only the plain forwarding ChildChanged handler is
        /// attached and the children stay unwatched. UnregisterChangeEvents must get the same flag,
        /// because the flag decides which ChildChanged handler is removed.
        /// </summary>
        private void RegisterChangeEvents([NotNull] DataContainer dataContainer, bool registerEventsOnChildren, [CanBeNull] IList<string> ignoreSubChildrensOf)
        {
            dataContainer.IsChangedStateChanged += OnIsChangedStateChanged;
            dataContainer.PropertyChanging += OnPropertyChanging;
            dataContainer.PropertyChanged += OnPropertyChanged;
            dataContainer.FieldChanging += DataOnFieldChanging;
            dataContainer.FieldChanged += DataOnFieldChanged;

            if (!registerEventsOnChildren)
            {
                dataContainer.ChildChanging += DataOnChildChanging;
                dataContainer.ChildChanged += DataOnChildChanged;
            }
            else
            {
                dataContainer.ChildChanging += DataOnChildChanging;
                dataContainer.ChildChanged += DataOnChildChangedWithSubChildrenRegistration;

                foreach (var childEntry in dataContainer.ChildEntries)
                {
                    RegisterChangeEventsForChild(childEntry.Key, childEntry.Value, ignoreSubChildrensOf);
                }
            }
        }

        /// <summary>
        /// Dispatches a child by its runtime type and derives its flag from the key: its
        /// descendants are watched unless the key is listed. Elements that are neither a set nor a
        /// container are left alone. The list is not passed further down, so exclusion affects one
        /// level only.
        /// </summary>
        private void RegisterChangeEventsForChild(string key, IDataContainerElement child, IList<string> ignoreSubChildrensOf)
        {
            var dataSet = child as DataContainerSet;
            if (dataSet != null)
            {
                RegisterChangeEvents(dataSet, (ignoreSubChildrensOf == null || !ignoreSubChildrensOf.Contains(key)));
                return;
            }
            
            var dataContainer = child as DataContainer;
            if (dataContainer != null)
            {
                RegisterChangeEvents(dataContainer, (ignoreSubChildrensOf == null || !ignoreSubChildrensOf.Contains(key)), null);
                return;
            }
        }

        /// <summary>
        /// Sets get no PropertyChanging subscription. With registerEventsOnChildren true, each item
        /// is hooked recursively with its whole subtree and the collection handler that follows
        /// adds and removes is used. Items are cast to DataContainer, so the set is expected to
        /// hold only containers.
        /// </summary>
        private void RegisterChangeEvents([NotNull] DataContainerSet dataSet, bool registerEventsOnChildren)
        {
            dataSet.IsChangedStateChanged += OnIsChangedStateChanged;
            dataSet.PropertyChanged += OnPropertyChanged;
            
            if (!registerEventsOnChildren)
            {
                dataSet.CollectionChanging += DataOnCollectionChanging;
                dataSet.CollectionChanged += DataOnCollectionChanged;
            }
            else
            {
                dataSet.CollectionChanging += DataOnCollectionChanging;
                dataSet.CollectionChanged += DataOnCollectionChangedWithSubChildrenRegistrations;
                
                foreach (DataContainer item in dataSet)
                {
                    RegisterChangeEvents(item, true, null);
                }
            }
        }
        
        /// <summary>
        /// Mirror of the registration: it must receive the same flag and ignore list so that the
        /// same ChildChanged handler is removed and the same children are visited.
        /// </summary>
        private void UnregisterChangeEvents([NotNull] DataContainer dataContainer, bool registerEventsOnChildren, [CanBeNull] IList<string> ignoreSubChildrensOf)
        {
            dataContainer.IsChangedStateChanged -= OnIsChangedStateChanged;
            dataContainer.PropertyChanging -= OnPropertyChanging;
            dataContainer.PropertyChanged -= OnPropertyChanged;
            dataContainer.FieldChanging -= DataOnFieldChanging;
            dataContainer.FieldChanged -= DataOnFieldChanged;

            if (!registerEventsOnChildren)
            {
                dataContainer.ChildChanging -= DataOnChildChanging;
                dataContainer.ChildChanged -= DataOnChildChanged;
            }
            else
            {
                dataContainer.ChildChanging -= DataOnChildChanging;
                dataContainer.ChildChanged -= DataOnChildChangedWithSubChildrenRegistration;

                foreach (var childEntry in dataContainer.ChildEntries)
                {
                    UnregisterChangeEventsForChild(childEntry.Key, childEntry.Value, ignoreSubChildrensOf);
                }
            }
        }
        
        private void UnregisterChangeEventsForChild(string key, IDataContainerElement child, IList<string> ignoreSubChildrensOf)
        {
            var dataSet = child as DataContainerSet;
            if (dataSet != null)
            {
                UnregisterChangeEvents(dataSet, (ignoreSubChildrensOf == null || !ignoreSubChildrensOf.Contains(key)));
                return;
            }

            var dataContainer = child as DataContainer;
            if (dataContainer != null)
            {
                UnregisterChangeEvents(dataContainer, (ignoreSubChildrensOf == null || !ignoreSubChildrensOf.Contains(key)), null);
                return;
            }
        }

        private void UnregisterChangeEvents([NotNull] DataContainerSet dataSet, bool unregisterEventsFromChildrenRequired)
        {
            dataSet.IsChangedStateChanged -= OnIsChangedStateChanged;
            dataSet.PropertyChanged -= OnPropertyChanged;
            
            if (!unregisterEventsFromChildrenRequired)
            {
                dataSet.CollectionChanging -= DataOnCollectionChanging;
                dataSet.CollectionChanged -= DataOnCollectionChanged;
            }
            else
            {
                dataSet.CollectionChanging -= DataOnCollectionChanging;
                dataSet.CollectionChanged -= DataOnCollectionChangedWithSubChildrenRegistrations;
                
                foreach (DataContainer item in dataSet)
                {
                    UnregisterChangeEvents(item, true, null);
                }
            }
        }
        
        /// <summary>
        /// Each forwarding handler copies the event field to a local before testing for null, so a
        /// subscriber removed on another thread between the test and the call cannot cause a
        /// NullReferenceException. The specific event is raised before the combined content event.
        /// </summary>
        private void DataOnFieldChanging(object sender, FieldChangingEventArgs e)
        {
            var dataFieldChanging = DataFieldChanging;
            if (dataFieldChanging != null)
                dataFieldChanging(sender, e);

            ThrowDataContentChangingEvent(sender, e);
        }

        private void DataOnFieldChanged(object sender, FieldChangedEventArgs e)
        {
            var handler = DataFieldChanged;
            if (handler != null)
                handler(sender, e);

            ThrowDataContentChangedEvent(sender, e);
        }

        private void DataOnChildChanging(object sender, ChildChangingEventArgs e)
        {
            var dataChildChanging = DataChildChanging;
            if (dataChildChanging != null)
                dataChildChanging(sender, e);

            ThrowDataContentChangingEvent(sender, e);
        }

        private void DataOnChildChanged(object sender, ChildChangedEventArgs e)
        {
            var dataChildChanged = DataChildChanged;
            if (dataChildChanged != null)
                dataChildChanged(sender, e);

            ThrowDataContentChangedEvent(sender, e);
        }

        /// <summary>
        /// Keeps child subscriptions in step with a child swap. The outgoing value is unhooked
        /// before the incoming one is hooked, so an instance that is both old and new is hooked
        /// again after being unhooked. The exclusion list applies only when
        /// ContainerElement.IsCreatedFrom reports the sender; otherwise no child is excluded.
        /// Re-registration happens before forwarding, so DataChildChanged subscribers already
        /// receive events from the new child. A sender that is not a DataContainer is only
        /// forwarded.
        /// </summary>
        private void DataOnChildChangedWithSubChildrenRegistration(object sender, ChildChangedEventArgs e)
        {
            var dataContainer = sender as DataContainer;
            if (dataContainer != null)
            {
                IList<string> ignoreSubChildrensOf = ContainerElement.IsCreatedFrom(dataContainer) ? _ignoreSubChildrens : null;

                // unregister events for old value
                if (e.OldValue != null)
                {
                    UnregisterChangeEventsForChild(e.PropertyName, e.OldValue, ignoreSubChildrensOf);
                }

                if (e.NewValue != null)
                {
                    RegisterChangeEventsForChild(e.PropertyName, e.NewValue, ignoreSubChildrensOf);
                }
            }

            DataOnChildChanged(sender, e);
        }

        private void DataOnCollectionChanging(object sender, NotifyCollectionChangingEventArgs e)
        {
            var dataCollectionChanging = DataCollectionChanging;
            if (dataCollectionChanging != null)
                dataCollectionChanging(sender, e);

            ThrowDataContentChangingEvent(sender, e);
        }

        private void DataOnCollectionChanged(object sender, NotifyCollectionChangedEventArgs e)
        {
            var dataCollectionChanged = DataCollectionChanged;
            if (dataCollectionChanged != null)
                dataCollectionChanged(sender, e);

            ThrowDataContentChangedEvent(sender, e);
        }

        /// <summary>
        /// Add and Replace hook each new item with its subtree, and Remove and Replace unhook each
        /// old item; with Replace, the new items are handled first. Move needs neither, since the
        /// same items stay in the set. The event is forwarded only after the subscriptions are
        /// adjusted.
        /// </summary>
        private void DataOnCollectionChangedWithSubChildrenRegistrations(object sender, NotifyCollectionChangedEventArgs e)
        {
            switch (e.Action)
            {
                case NotifyCollectionChangedAction.Add:
                case NotifyCollectionChangedAction.Replace:
                    foreach (DataContainer newItem in e.NewItems)
                    {
                        RegisterChangeEvents(newItem, true, null);
                    }
                    break;
            }

            if (e.Action == NotifyCollectionChangedAction.Remove ||
                e.Action == NotifyCollectionChangedAction.Replace)
            {
                foreach (DataContainer oldItem in e.OldItems)
                {
                    UnregisterChangeEvents(oldItem, true, null);
                }
            }

            if (e.Action == NotifyCollectionChangedAction.Reset)
                throw new NotImplementedException();

            DataOnCollectionChanged(sender, e);
        }

        private void ThrowDataContentChangingEvent(object sender, EventArgs e)
        {
            var handler = DataContentChanging;
            if (handler != null)
                handler(sender, e);
        }

        private void ThrowDataContentChangedEvent(object sender, EventArgs e)
        {
            var handler = DataContentChanged;
            if (handler != null)
                handler(sender, e);
        }
        
        private void OnPropertyChanging(object sender, PropertyChangingEventArgs e)
        {
            var handler = PropertyChanging;
            if (handler != null)
                handler(sender, e);
        }
        
        private void OnPropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            var handler = PropertyChanged;
            if (handler != null)
                handler(sender, e);
        }
        
        private void OnIsChangedStateChanged(object sender, EventArgs e)
        {
            var isChangedStateChanged = IsChangedStateChanged;
            if (isChangedStateChanged != null)
                isChangedStateChanged(sender, e);
        }

        public bool IsDisposed { get; private set; }
    
        ~DataContainerElementEventListener()
        {
            Dispose(false);
        }  
        
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
    
        public void ThrowIfObjIsDisposed()
        {
            if (IsDisposed)
            {
                throw new ObjectDisposedException("DataContainerElementEventListener");
            }
        }
    
        /// <summary>
        /// Only an explicit Dispose unhooks handlers; the finalizer path touches no other managed
        /// objects and just sets IsDisposed. Unhooking uses the root's current children, which the
        /// change handlers have kept in step with what was hooked. Clearing the event fields
        /// afterwards drops the references to subscribers.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (IsDisposed)
                return;
    
            if (disposing)
            {
                var dataContainer = ContainerElement as DataContainer;
                if (dataContainer != null)
                {
                    UnregisterChangeEvents(dataContainer, true, _ignoreSubChildrens);
                }
                else
                {
                    var dataContainerSet = ContainerElement as DataContainerSet;
                    if (dataContainerSet != null)
                        UnregisterChangeEvents(dataContainerSet, true);
                }

                ContainerElement = null;
                _ignoreSubChildrens = null;
                DataContentChanging = null;
                DataContentChanged = null;
                DataFieldChanging = null;
                DataFieldChanged = null;
                DataChildChanging = null;
                DataChildChanged = null;
                DataCollectionChanging = null;
                DataCollectionChanged = null;
                IsChangedStateChanged = null;
                PropertyChanging = null;
                PropertyChanged = null;
            }
                    
            IsDisposed = true;
        }
    }
}
