using System;

namespace Renlarex.Core.Events
{
	public interface IEventSubscription
	{
		/// <summary>
		/// The token is settable, so it can be assigned after the subscription object exists.
		/// </summary>
		SubscriptionToken SubscriptionToken { get; set; }

		/// <summary>
		/// When subscribing, will return an Action to dispatch itself given an array of arguments.
		/// </summary>
		/// <returns>
		/// Action to dispatch the subscriber.
		/// </returns>
		Action<object[]> GetExecutionStrategy();
	}
}
