/*
 * Exposes create, fetch, delete and list calls for doublet negative-list entities keyed by an
 * Int16 iD. Each call delegates to static methods on the item or set type and passes along the
 * Adapter from the EntityFactory base.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	using System;

	using Renlarex.OfficeLine.Data;
	
	public class USysDoubletsNegativeListFactory : EntityFactory<USysDoubletsNegativeListItem, USysDoubletsNegativeListSet>
	{
		public USysDoubletsNegativeListFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		/// <summary>
		/// The caller supplies the Int16 iD, so this method generates no key. The key range is that
		/// of Int16, -32768 to 32767.
		/// </summary>
		public USysDoubletsNegativeListItem Create(Int16 iD)
		{
			return USysDoubletsNegativeListItem.Create(this.Adapter, iD);
		}
		
		/// <summary>
		/// Passes false for uncommittedSnapshot.
		/// </summary>
		public USysDoubletsNegativeListItem GetItem(Int16 iD)
		{
			return USysDoubletsNegativeListItem.Fetch(this.Adapter, iD, false);
		}

		public USysDoubletsNegativeListItem GetItem(Int16 iD, Boolean uncommittedSnapshot)
		{
			return USysDoubletsNegativeListItem.Fetch(this.Adapter, iD, uncommittedSnapshot);
		}
		
		public Boolean Delete(Int16 iD)
		{
			return USysDoubletsNegativeListItem.Delete(this.Adapter, iD);
		}

		
		/// <summary>
		/// Lists all entries without a filter, with uncommittedSnapshot false.
		/// </summary>
		public USysDoubletsNegativeListSet GetList()
		{
			return USysDoubletsNegativeListSet.Fetch(this.Adapter, false);
		}
		
		public USysDoubletsNegativeListSet GetList(Boolean uncommittedSnapshot)
		{
			return USysDoubletsNegativeListSet.Fetch(this.Adapter, uncommittedSnapshot);
		}
	}
}
