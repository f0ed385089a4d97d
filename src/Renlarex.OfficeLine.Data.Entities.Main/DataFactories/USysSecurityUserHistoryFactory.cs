/*
 * Gives access to user history records keyed by userName. Every method forwards its arguments,
 * with the inherited Adapter, to static members of USysSecurityUserHistoryItem or
 * USysSecurityUserHistorySet.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class USysSecurityUserHistoryFactory : EntityFactory<USysSecurityUserHistoryItem, USysSecurityUserHistorySet>
	{
		public USysSecurityUserHistoryFactory(IEntityAdapter adapter) : base(adapter)
		{

		}
		//------- Public Methods -------------

		public USysSecurityUserHistoryItem Create(string userName)
		{
			return USysSecurityUserHistoryItem.Create(Adapter, userName);
		}

		public USysSecurityUserHistoryItem GetItem(string userName)
		{
			return USysSecurityUserHistoryItem.Fetch(Adapter, userName);
		}

		public USysSecurityUserHistoryItem GetItem(string userName, bool uncommittedSnapshot)
		{
			return USysSecurityUserHistoryItem.Fetch(Adapter, userName, uncommittedSnapshot);
		}

		public bool Delete(string userName)
		{
			return USysSecurityUserHistoryItem.Delete(Adapter, userName);
		}

		public USysSecurityUserHistorySet GetList()
		{
			return USysSecurityUserHistorySet.Fetch(Adapter);
		}

		public USysSecurityUserHistorySet GetList(bool uncommittedSnapshot)
		{
			return USysSecurityUserHistorySet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
