/*
 * Lazily creates and caches one instance per event type, under a lock so that concurrent first
 * requests share a single instance.
 */
using System;
using System.Collections.Generic;

namespace Renlarex.Core.Events
{
	/// <summary>
	/// Hands out one event instance per event type.
	/// </summary>
	public class EventAggregator : IEventAggregator
	{
		private readonly Dictionary<Type, EventBase> _events = new Dictionary<Type, EventBase>();

		public TEventType GetEvent<TEventType>() where TEventType : EventBase
		{
			lock (_events)
			{
				EventBase existing;
				if (!_events.TryGetValue(typeof(TEventType), out existing))
				{
					// Needs a public parameterless constructor; Activator.CreateInstance throws
					// otherwise.
					existing = Activator.CreateInstance<TEventType>();
					_events[typeof(TEventType)] = existing;
				}
				return (TEventType)existing;
			}
		}
	}
}
