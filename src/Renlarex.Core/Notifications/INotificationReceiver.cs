namespace Renlarex.Core.Notifications
{
    using System;

    /// <summary>
    /// Identifier tells one receiver apart from another.
    /// </summary>
    public interface INotificationReceiver
    {
        Guid Identifier { get; }
        
        Action<NotificationMessage> OnReceive { set; } 

        /// <summary>
        /// alwailable for manual controled lifecycle
        /// </summary>
        void Start();
        /// <summary>
        /// alwailable for manual controled lifecycle
        /// </summary>
        void Stopp();
    }
}
