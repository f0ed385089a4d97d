/*
 * Receives the item passed to NotifyDelete; IRepositoryModule holds one as a settable property.
 */
namespace Renlarex.Core.Repository
{
    public interface IRepositoryModuleDeleteNotificationHandler
	{
		void NotifyDelete(IRepositoryItem item);
	}
}
