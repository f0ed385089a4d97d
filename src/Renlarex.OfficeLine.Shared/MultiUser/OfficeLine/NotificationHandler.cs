/*
 * Keeps one process-wide registry of notification subscriptions, keyed by connection id and
 * notification name. Subscribe registers a subscription or replaces the one under the same key and
 * returns its key. Query checks whether the notification has fired and runs a callback, unless
 * QueryMode suppresses it. QueryMode applies its suppression flag to every stored item when the
 * mode changes. The Remove overloads, and Dispose through Clear, unsubscribe the notifications
 * before dropping their entries.
 */
using Renlarex.Core.MultiUser;
using Renlarex.OfficeLine.Shared;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;

namespace Renlarex.MultiUser.OfficeLine
{
    /// <summary>
    /// Class which is a wrapper for a single or multiple Notification.
    /// </summary>
    public class NotificationHandler : IDisposable
    {
        #region Fields

        /// <summary>
        /// The private constructor leaves this as the only instance; MultiUserContext.Dispose
        /// removes its connection's entries through it.
        /// </summary>
        public static NotificationHandler Current = new NotificationHandler();

        NotificationQueryMode _queryMode;

        bool _disposed;
        /// <summary>
        /// Keys look like "connectionId\name" and are compared ignoring case, so each connection
        /// and name pair has at most one entry.
        /// </summary>
        readonly NotificationsItems _internalItems = new NotificationsItems();

        #endregion Fields

        #region Ctor/Dtor
        NotificationHandler()
        {
            Logger.LogVerbose("NotificationHandler: instance initialized.");
        }

        #endregion Ctor/Dtor

        #region Properties

        public NotificationQueryMode QueryMode
        {
            get { return _queryMode; }
            set
            {
                // An unchanged mode returns early and leaves the flags alone. For example, setting
                // SuppressRepeated while it is already active keeps suppressed items suppressed.
                if (_queryMode == value)
                {
                    return;
                }

                _queryMode = value;
                Logger.LogVerbose(() => String.Format("NotificationHandler: QueryMode set to '{0}'.", _queryMode));

                switch (_queryMode)
                {
                    // Query already returns early under SuppressAlways, so these flags only matter
                    // after the mode changes again.
                    case NotificationQueryMode.SuppressAlways:
                        SetSuppressionState(true);
                        break;
                    case NotificationQueryMode.SuppressRepeated:
                        // Leaving SuppressAlways or SuppressRepeated clears every flag, so each
                        // item can report its trigger again.
                        SetSuppressionState(false);
                        break;
                    case NotificationQueryMode.Default:
                        SetSuppressionState(false);
                        break;
                    default:
                        break;
                }
            }
        }


        #endregion Properties

        #region Methods
        public String Subscribe(IMultiUserContext context, String name)
        {
            if (context == null)
            {
                throw new ArgumentNullException("context");
            }

            if (String.IsNullOrEmpty(name))
            {
                throw new ArgumentNullException("name");
            }

            // For an existing connection and name, the old notification is unsubscribed before the
            // new one replaces it, and the entry keeps its key.
            NotificationItem entry = _internalItems.GetItem(context.ConnectionId, name);
            if (entry != null)
            {
                ResetNotification(entry.Notification);
                entry.Notification = context.SubscribeNotification(name);
            }
            else
            {
                entry = new NotificationItem(context.SubscribeNotification(name), context.ConnectionId);
                _internalItems.Add(entry);
            }

            Logger.LogVerbose(() => String.Format("NotificationHandler: Notification '{0}' (ConnectionId {1}) subscribed, MultiUserContext '{2}'.", name, context.ConnectionId, context.Name));

            // The key is what Remove(string) and Query(string, Action) expect.
            return entry.Key;
        }
        #endregion Methods

        #region Implementation
        public void Remove(int connectionId)
        {
            // The loop runs backwards so that RemoveAt does not shift indices it has not visited
            // yet.
            for (var i = _internalItems.Count - 1; i >= 0; i--)
            {
                if (_internalItems[i].ConnectionId == connectionId)
                {
                    ResetNotification(_internalItems[i].Notification);
                    _internalItems.RemoveAt(i);
                }
            }
            Logger.LogVerbose(() => String.Format("NotificationHandler: All notifications for ConnectionId {0} removed.", connectionId));
        }

        public void Remove(string key)
        {
            // GetItem returns null for a null, empty or unknown key, and RemoveNotification
            // ignores null, so such a key changes nothing.
            var item = _internalItems.GetItem(key);
            RemoveNotification(item);
        }

        public void Query(int connectionId, string name, Action onTriggered)
        {
            // Builds the same key Subscribe returns; for example, connection 7 and name "Orders"
            // give "7\Orders".
            Query(NotificationItem.GetKey(connectionId, name), onTriggered);
        }

        public void Query(string key, Action onTriggered)
        {
            NotificationItem item = _internalItems.GetItem(key);

            // For an unknown key the callback is never run.
            if (item == null)
            {
                return;
            }

            if (QueryMode == NotificationQueryMode.SuppressAlways)
            {
                return;
            }

            // Under SuppressRepeated, the first query that finds the item triggered marks it
            // suppressed. Later queries return before checking, until QueryMode is set to
            // another value.
            if (QueryMode == NotificationQueryMode.SuppressRepeated && item.IsSuppressed)
            {
                return;
            }
            else if (QueryMode == NotificationQueryMode.SuppressRepeated && item.Notification.IsTriggered)
            {
                item.IsSuppressed = true;
            }

            // Under Default there is no suppression, so every query that finds the notification
            // triggered runs the callback.
            if (item.Notification.IsTriggered)
            {
                Logger.LogVerbose(() => String.Format("NotificationHandler: Notification '{0}' (ConnectionId = {1}) is triggered.", item.Notification.Name, item.ConnectionId));
                if (onTriggered != null)
                {
                    onTriggered();
                }
            }
        }

        void RemoveNotification(NotificationItem item)
        {
            if (item == null)
            {
                return;
            }
            ResetNotification(item.Notification);
            _internalItems.Remove(item);
            Logger.LogVerbose(() => String.Format("NotificationHandler: Notification '{0}' (ConnectionId = {1}) removed.", item.Notification.Name, item.ConnectionId));
        }

        void ResetNotification(Notification notification)
        {
            if (notification != null)
            {
                notification.Unsubscribe();
            }
        }

        void SetSuppressionState(Boolean isSuppressed)
        {
            foreach (NotificationItem item in _internalItems)
            {
                item.IsSuppressed = isSuppressed;
            }
        }

        /// <summary>
        /// Only Dispose calls this; it unsubscribes every entry before emptying the collection.
        /// </summary>
        void Clear()
        {
            foreach (NotificationItem item in _internalItems)
            {
                ResetNotification(item.Notification);
            }
            _internalItems.Clear();
        }
        #endregion Implementation

        #region Dispose Pattern (see http://msdn.microsoft.com/en-US/library/b1yfkh5e.aspx)
        /// <overloads>
        ///    <summary>
        ///      Releases the resources used by this instance.
        ///    </summary>
        /// </overloads>
        /// <summary>
        ///   Releases the resources used by this instance and unsubscribes all notifications.
        /// </summary>
        /// <param name="disposing">
        /// if set to <c>true</c>, the managed resources are released, too.
        /// </param>
        protected virtual void Dispose(Boolean disposing)
        {
            // Items are cleared only on the first call with disposing true; later calls do
            // nothing.
            if (!_disposed)
            {
                if (disposing)
                {
                    Clear();
                }
            }
            _disposed = true;
        }

        /// <summary>
        /// Disposes this instance.
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
            Logger.LogVerbose("NotificationHandler: instance disposed.");
        }
        #endregion Dispose Pattern (see http://msdn.microsoft.com/en-US/library/b1yfkh5e.aspx)
        #region Nested Types
        class NotificationsItems : KeyedCollection<string, NotificationItem>
        {
            public NotificationsItems() : base(StringComparer.OrdinalIgnoreCase)
            {
            }

            protected override string GetKeyForItem(NotificationItem item)
            {
                return item.Key;
            }

            public NotificationItem GetItem(int connectionId, string name)
            {
                return GetItem(NotificationItem.GetKey(connectionId, name));
            }

            public NotificationItem GetItem(string key)
            {
                // A null or empty key returns null instead of reaching the keyed lookup.
                if (String.IsNullOrEmpty(key))
                {
                    return null;
                }
                if (!Contains(key))
                {
                    return null;
                }
                return this[key];
            }
        }

        class NotificationItem
        {
            readonly string _key;
            internal NotificationItem(Notification notification, int connectionId)
            {
                Notification = notification;
                ConnectionId = connectionId;
                // The key is fixed at construction from the notification's Name, so the
                // notification must not be null. Replacing Notification later does not change the
                // key.
                _key = GetKey(ConnectionId, Notification.Name);
            }

            public Notification Notification { get; set; }
            public int ConnectionId { get; set; }

            public Boolean IsSuppressed{ get; set; }
            public String Key { get { return _key; } }
            public static string GetKey(int connectionId, string name)
            {
                // A backslash separates the id from the name, for example 12 and "Stock" give
                // "12\Stock".
                return connectionId + @"\" + name;
            }
        }
        #endregion Nested Types
    }
}
