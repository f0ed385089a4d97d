/*
 * Creates, fetches and deletes records keyed by an int userID, handing each call and the inherited
 * Adapter unchanged to USysUserIDItem or USysUserIDSet.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class USysUserIDFactory : EntityFactory<USysUserIDItem, USysUserIDSet>
	{
		public USysUserIDFactory(IEntityAdapter adapter) : base(adapter)
		{

		}
		//------- Public Methods -------------

		public USysUserIDItem Create(int userID)
		{
			return USysUserIDItem.Create(Adapter, userID);
		}

		public USysUserIDItem GetItem(int userID)
		{
			return USysUserIDItem.Fetch(Adapter, userID);
		}

		public USysUserIDItem GetItem(int userID, bool uncommittedSnapshot)
		{
			return USysUserIDItem.Fetch(Adapter, userID, uncommittedSnapshot);
		}

		public bool Delete(int userID)
		{
			return USysUserIDItem.Delete(Adapter, userID);
		}

		public USysUserIDSet GetList()
		{
			return USysUserIDSet.Fetch(Adapter);
		}

		public USysUserIDSet GetList(bool uncommittedSnapshot)
		{
			return USysUserIDSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
