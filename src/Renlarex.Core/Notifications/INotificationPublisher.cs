/*
 * Publish takes one NotificationMessage per call.
 */
namespace Renlarex.Core.Notifications
{
    public interface INotificationPublisher
    {
        void Publish(NotificationMessage message);
    }
}
