using System;

namespace Renlarex.Core.Notifications
{
    /// <summary>
    /// Notification subscription which raises an event when the compiled metadata cache has to be refreshed
    /// </summary>
    public class RefreshCompiledMetadaNotificationSubscription : NotificationSubscription
    {
        /// <summary>
        /// Default construction only to further refine this subscription
        /// </summary>
        public RefreshCompiledMetadaNotificationSubscription()
        {
            // Every message delivered to this subscription raises the refresh event, unless
            // Predicate is narrowed by the caller.
            this.Notify = SendEvent;
        }

        /// <summary>
        /// Current singleton instance for the RefreshCompiledMetadaNotificationSubscription
        /// </summary>
        public static RefreshCompiledMetadaNotificationSubscription Current
        {
            get { return _current; }
        }
        /// <summary>
        /// Created at type initialization; subscribers attach to this instance, so it must be the
        /// one attached to the broker.
        /// </summary>
        private static readonly RefreshCompiledMetadaNotificationSubscription _current = new RefreshCompiledMetadaNotificationSubscription();
        /// <summary>
        /// Event raised when the compiled metadata cache has to be refreshed
        /// </summary>
        public event EventHandler OnRefreshCompiledMetadaCache;

        private void SendEvent(NotificationMessage notificationMessage)
        {
            // Copying the delegate first avoids a null call if the last handler unsubscribes
            // between the check and the call.
            EventHandler current = OnRefreshCompiledMetadaCache;
            if (current != null)
            {
                current(this, EventArgs.Empty);
            }
        }
    }
}
