/*
 * Keeps one event's subscription list. Publishing takes a snapshot of the live execution
 * strategies under the lock and then calls them outside it. Subscriptions that return no strategy
 * are removed while the snapshot is taken, so weakly held subscribers disappear on the next
 * publish.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Renlarex.Core.Events
{
	/// <summary>
	/// Base of the events handed out by an <see cref="IEventAggregator"/>: keeps the subscriptions
	/// and dispatches a publication to each live one.
	/// </summary>
	public abstract class EventBase
	{
		private readonly List<IEventSubscription> _subscriptions = new List<IEventSubscription>();

		protected ICollection<IEventSubscription> Subscriptions
		{
			get { return _subscriptions; }
		}

		protected virtual SubscriptionToken InternalSubscribe(IEventSubscription eventSubscription)
		{
			if (eventSubscription == null)
				throw new ArgumentNullException("eventSubscription");

			// Each call assigns a new token, replacing any token the subscription already carried.
			eventSubscription.SubscriptionToken = new SubscriptionToken();
			lock (_subscriptions)
			{
				_subscriptions.Add(eventSubscription);
			}
			return eventSubscription.SubscriptionToken;
		}

		protected virtual void InternalPublish(params object[] arguments)
		{
			// Handlers run without the lock held, so other threads can subscribe or unsubscribe
			// meanwhile; such changes take effect from the next publish.
			foreach (var strategy in PruneAndReturnStrategies())
				strategy(arguments);
		}

		public virtual void Unsubscribe(SubscriptionToken token)
		{
			lock (_subscriptions)
			{
				var subscription = _subscriptions.FirstOrDefault(s => s.SubscriptionToken.Equals(token));
				if (subscription != null)
					_subscriptions.Remove(subscription);
			}
		}

		public virtual bool Contains(SubscriptionToken token)
		{
			lock (_subscriptions)
			{
				return _subscriptions.Any(s => s.SubscriptionToken.Equals(token));
			}
		}

		private List<Action<object[]>> PruneAndReturnStrategies()
		{
			var strategies = new List<Action<object[]>>();
			lock (_subscriptions)
			{
				// Walking backwards keeps RemoveAt from shifting entries not yet visited, and
				// Insert(0) restores the original order. For example, with A, B, C where B is
				// dead, the result is A, C and the list keeps A, C.
				for (var i = _subscriptions.Count - 1; i >= 0; i--)
				{
					var strategy = _subscriptions[i].GetExecutionStrategy();
					if (strategy == null)
						_subscriptions.RemoveAt(i);
					else
						strategies.Insert(0, strategy);
				}
			}
			return strategies;
		}
	}
}
