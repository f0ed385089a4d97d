/*
 * Subscribes to and triggers notifications by name, and exposes an INotificationProvider.
 */
namespace Renlarex.Core.MultiUser
{
    public interface INotificationService
    {
        Notification SubscribeNotification(string name);

        void TriggerNotification(string name);

        INotificationProvider NotificationProvider { get; }
    }
}
