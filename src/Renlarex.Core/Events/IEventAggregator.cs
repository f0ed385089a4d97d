/*
 * Hands out event objects by type; each type must derive from EventBase.
 */
namespace Renlarex.Core.Events
{
	public interface IEventAggregator
	{
		TEventType GetEvent<TEventType>() where TEventType : EventBase;
	}
}
