/*
 * Wraps one provider subscription: Subscribe gets an id for a name from the provider, IsTriggered
 * passes that id back on every read, and Unsubscribe returns it once. The id is the only link to
 * provider state, so it never changes.
 */
using System;

namespace Renlarex.Core.MultiUser
{
    /// <summary>
    /// One subscription to a named notification; IsTriggered asks the provider on every read.
    /// </summary>
    public class Notification
    {
        private readonly INotificationProvider _notificationProvider;
        private readonly string _name;
        private readonly int _notificationId;
        private bool _unsubscribed;

        private Notification(INotificationProvider notificationProvider, string name, int notificationId)
        {
            _notificationProvider = notificationProvider;
            _name = name;
            _notificationId = notificationId;
        }

        public static Notification Subscribe(INotificationProvider notificationProvider, string name)
        {
            if (notificationProvider == null) throw new ArgumentNullException("notificationProvider");

            // The provider's Subscribe runs before construction, so no object exists if that call
            // throws; name is passed through unchecked.
            return new Notification(notificationProvider, name, notificationProvider.Subscribe(name));
        }

        public string Name
        {
            get { return _name; }
        }

        public bool IsTriggered
        {
            get { return _notificationProvider.IsTriggered(_notificationId); }
        }

        /// <summary>
        /// Only the first call reaches the provider.
        /// </summary>
        public void Unsubscribe()
        {
            if (_unsubscribed) return;

            _notificationProvider.Unsubscribe(_notificationId);
            // The flag is set only after the provider call returns, so if it throws, a later
            // Unsubscribe tries again.
            _unsubscribed = true;
        }
    }
}
