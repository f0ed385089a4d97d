/*
 * Named notifications: Subscribe returns an id that IsTriggered and Unsubscribe take, while
 * Trigger works by name.
 */
namespace Renlarex.Core.MultiUser
{
	public interface INotificationProvider
    {
        void Trigger(string name);
        bool IsTriggered(int notificationId);
        int Subscribe(string name);
        void Unsubscribe(int notificationId);
    }
}
