/*
 * Pairs an id with a Predicate and a Notify callback, both of which take a NotificationMessage.
 */
namespace Renlarex.Core.Notifications
{
    using System;

    public interface INotificationSubscription
    {
        Guid Identifier { get; }
        Func<NotificationMessage,bool> Predicate { get; }
        Action<NotificationMessage> Notify { get; }
    }
}
