/*
 * Gives a publish/subscribe front over an IEventAggregator that is keyed by message type. Each
 * call gets the SimpleEvent<T> for the message type T from the wrapped aggregator and passes the
 * work on to it, so senders and receivers only have to agree on T. SubscriptionToken identifies a
 * subscription by a newly generated Guid, and its equality and hash code both come from that Guid.
 */
using System;

namespace Renlarex.Core.Events
{
    public class SimpleEventAggregator
    {
        private readonly IEventAggregator _eventAggregator;

        public SimpleEventAggregator(IEventAggregator eventAggregator)
        {
            _eventAggregator = eventAggregator;
        }

        /// <summary>
        /// The event is looked up again on every call and is not cached here, so all routing by
        /// type is left to the wrapped aggregator.
        /// </summary>
        private SimpleEvent<T> GetEvent<T>()
        {
            return _eventAggregator.GetEvent<SimpleEvent<T>>();
        }

        public void SendMessage<T>(T message)
        {
            GetEvent<T>().Publish(message);
        }

        public void Subscribe<T>(Action<T> action)
        {
            GetEvent<T>().Subscribe(action);
        }

        public void Subscribe<T>(Action<T> action, bool keepSubscriberReferenceAlive)
        {
            GetEvent<T>().Subscribe(action, keepSubscriberReferenceAlive);
        }

        public void Subscribe<T>(Action<T> action, bool keepSubscriberReferenceAlive, Predicate<T> where)
        {
            GetEvent<T>().Subscribe(action, keepSubscriberReferenceAlive, where);
        }

        public void Unsubscribe<T>(Action<T> action)
        {
            GetEvent<T>().Unsubscribe(action);
        }
    }

    public class SubscriptionToken : IEquatable<SubscriptionToken>
    {
        private readonly Guid _token;

        public SubscriptionToken()
        {
            _token = Guid.NewGuid();
        }

        #region IEquatable<SubscriptionToken> Members

        public bool Equals(SubscriptionToken other)
        {
            // Two tokens are equal only when their Guids match; a null token compares unequal.
            return other != null && Equals(_token, other._token);
        }

        public override bool Equals(object obj)
        {
            // An object that is null or not a SubscriptionToken becomes null through the as cast,
            // so it compares unequal.
            return ReferenceEquals(this, obj) || Equals(obj as SubscriptionToken);
        }

        public override int GetHashCode()
        {
            return _token.GetHashCode();
        }

        #endregion
    }
}
