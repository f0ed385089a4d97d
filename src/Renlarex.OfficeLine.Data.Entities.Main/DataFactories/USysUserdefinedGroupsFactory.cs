/*
 * Provides user-defined group records keyed by an int iD. Each method forwards its arguments, with
 * the Adapter from the EntityFactory base, to USysUserdefinedGroupsItem or
 * USysUserdefinedGroupsSet and returns their result.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class USysUserdefinedGroupsFactory : EntityFactory<USysUserdefinedGroupsItem, USysUserdefinedGroupsSet>
	{
		public USysUserdefinedGroupsFactory(IEntityAdapter adapter) : base(adapter)
		{

		}
		//------- Public Methods -------------

		public USysUserdefinedGroupsItem Create(int iD)
		{
			return USysUserdefinedGroupsItem.Create(Adapter, iD);
		}

		public USysUserdefinedGroupsItem GetItem(int iD)
		{
			return USysUserdefinedGroupsItem.Fetch(Adapter, iD);
		}

		public USysUserdefinedGroupsItem GetItem(int iD, bool uncommittedSnapshot)
		{
			return USysUserdefinedGroupsItem.Fetch(Adapter, iD, uncommittedSnapshot);
		}

		public bool Delete(int iD)
		{
			return USysUserdefinedGroupsItem.Delete(Adapter, iD);
		}

		/// <summary>
		/// Unlike the USysSql factory, this list takes no mandant and is fetched with the adapter
		/// alone.
		/// </summary>
		public USysUserdefinedGroupsSet GetList()
		{
			return USysUserdefinedGroupsSet.Fetch(Adapter);
		}

		public USysUserdefinedGroupsSet GetList(bool uncommittedSnapshot)
		{
			return USysUserdefinedGroupsSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
