/*
 * Wraps records keyed by an int iD, forwarding each call with the inherited Adapter to USysSqlItem
 * or USysSqlSet.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class USysSqlFactory : EntityFactory<USysSqlItem, USysSqlSet>
	{
		public USysSqlFactory(IEntityAdapter adapter) : base(adapter)
		{

		}
		//------- Public Methods -------------

		public USysSqlItem Create(int iD)
		{
			return USysSqlItem.Create(Adapter, iD);
		}

		public USysSqlItem GetItem(int iD)
		{
			return USysSqlItem.Fetch(Adapter, iD);
		}

		public USysSqlItem GetItem(int iD, bool uncommittedSnapshot)
		{
			return USysSqlItem.Fetch(Adapter, iD, uncommittedSnapshot);
		}

		public bool Delete(int iD)
		{
			return USysSqlItem.Delete(Adapter, iD);
		}

		/// <summary>
		/// Single items are addressed by iD alone, but the list is always scoped to one Int16
		/// mandant; this factory has no unfiltered GetList.
		/// </summary>
		public USysSqlSet GetList(Int16 mandant)
		{
			return USysSqlSet.Fetch(Adapter, mandant);
		}

		public USysSqlSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return USysSqlSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
