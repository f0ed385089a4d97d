using System;

namespace Renlarex.Core.Events
{
	/// <summary>
	/// A subscriber of a <see cref="SimpleEvent{TPayload}"/>: its action and an optional filter.
	/// </summary>
	public class EventSubscription<TPayload> : IEventSubscription
	{
		private readonly IDelegateReference _actionReference;
		private readonly IDelegateReference _filterReference;

		public EventSubscription(IDelegateReference actionReference, IDelegateReference filterReference)
		{
			if (actionReference == null)
				throw new ArgumentNullException("actionReference");
			if (filterReference == null)
				throw new ArgumentNullException("filterReference");

			_actionReference = actionReference;
			_filterReference = filterReference;
		}

		public Action<TPayload> Action
		{
			get { return (Action<TPayload>)_actionReference.Target; }
		}

		public Predicate<TPayload> Filter
		{
			get { return (Predicate<TPayload>)_filterReference.Target; }
		}

		public SubscriptionToken SubscriptionToken { get; set; }

		/// <summary>
		/// Returns null when the subscriber is gone, so the event can drop the subscription.
		/// </summary>
		public Action<object[]> GetExecutionStrategy()
		{
			var action = Action;
			var filter = Filter;
			if (action == null || filter == null)
				return null;

			return arguments =>
			{
				var payload = arguments != null && arguments.Length > 0 && arguments[0] != null ? (TPayload)arguments[0] : default(TPayload);
				if (filter(payload))
					action(payload);
			};
		}
	}
}
