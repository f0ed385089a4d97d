/*
 * Adds typed subscribing, publishing and unsubscribing on top of EventBase. Each subscription
 * wraps its action and filter in DelegateReferences, and Publish passes the payload as the single
 * argument.
 */
using System;
using System.Linq;

namespace Renlarex.Core.Events
{
	/// <summary>
	/// An event that carries one payload of type <typeparamref name="TPayload"/>.
	/// </summary>
	public class SimpleEvent<TPayload> : EventBase
	{
		public SubscriptionToken Subscribe(Action<TPayload> action)
		{
			// By default the subscriber is held weakly, so the subscription lapses once its target
			// is collected.
			return Subscribe(action, false);
		}

		public SubscriptionToken Subscribe(Action<TPayload> action, bool keepSubscriberReferenceAlive)
		{
			return Subscribe(action, keepSubscriberReferenceAlive, null);
		}

		public virtual SubscriptionToken Subscribe(Action<TPayload> action, bool keepSubscriberReferenceAlive, Predicate<TPayload> filter)
		{
			IDelegateReference actionReference = new DelegateReference(action, keepSubscriberReferenceAlive);
			// With no filter, an always-true predicate is used and held strongly, so only the
			// action's lifetime decides whether the subscription lives.
			IDelegateReference filterReference = filter != null
				? new DelegateReference(filter, keepSubscriberReferenceAlive)
				: new DelegateReference(new Predicate<TPayload>(delegate { return true; }), true);

			return InternalSubscribe(new EventSubscription<TPayload>(actionReference, filterReference));
		}

		public virtual void Publish(TPayload payload)
		{
			InternalPublish(payload);
		}

		public virtual void Unsubscribe(Action<TPayload> subscriber)
		{
			lock (Subscriptions)
			{
				// Delegate == matches on target and method. Only the first match is removed, and
				// an action whose target was collected reads as null and never matches.
				var subscription = Subscriptions.Cast<EventSubscription<TPayload>>().FirstOrDefault(s => s.Action == subscriber);
				if (subscription != null)
					Subscriptions.Remove(subscription);
			}
		}

		public virtual bool Contains(Action<TPayload> subscriber)
		{
			lock (Subscriptions)
			{
				return Subscriptions.Cast<EventSubscription<TPayload>>().Any(s => s.Action == subscriber);
			}
		}
	}
}
