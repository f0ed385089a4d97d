/*
 * Looks up, creates and deletes user records keyed only by userName. Each call is forwarded,
 * together with the Adapter from the EntityFactory base, to USysSecurityUserItem or
 * USysSecurityUserSet.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class USysSecurityUserFactory : EntityFactory<USysSecurityUserItem, USysSecurityUserSet>
	{
		public USysSecurityUserFactory(IEntityAdapter adapter) : base(adapter)
		{

		}
		//------- Public Methods -------------

		public USysSecurityUserItem Create(string userName)
		{
			return USysSecurityUserItem.Create(Adapter, userName);
		}

		public USysSecurityUserItem GetItem(string userName)
		{
			return USysSecurityUserItem.Fetch(Adapter, userName);
		}

		public USysSecurityUserItem GetItem(string userName, bool uncommittedSnapshot)
		{
			return USysSecurityUserItem.Fetch(Adapter, userName, uncommittedSnapshot);
		}

		/// <summary>
		/// Passes userName straight to USysSecurityUserItem.Delete and returns its bool as is.
		/// </summary>
		public bool Delete(string userName)
		{
			return USysSecurityUserItem.Delete(Adapter, userName);
		}

		public USysSecurityUserSet GetList()
		{
			return USysSecurityUserSet.Fetch(Adapter);
		}

		public USysSecurityUserSet GetList(bool uncommittedSnapshot)
		{
			return USysSecurityUserSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
