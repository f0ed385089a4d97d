/*
 * Forwards create, fetch, delete and list calls for doublet-field entities keyed by the string
 * source. Each method passes the Adapter held by the base class to the item or set type and
 * returns its result directly.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	using System;

	using Renlarex.OfficeLine.Data;
	
	public class USysDoubletsFieldsFactory : EntityFactory<USysDoubletsFieldsItem, USysDoubletsFieldsSet>
	{
		public USysDoubletsFieldsFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		public USysDoubletsFieldsItem Create(String source)
		{
			return USysDoubletsFieldsItem.Create(this.Adapter, source);
		}
		
		/// <summary>
		/// Defaults uncommittedSnapshot to false. source reaches Fetch without any null or empty
		/// check here.
		/// </summary>
		public USysDoubletsFieldsItem GetItem(String source)
		{
			return USysDoubletsFieldsItem.Fetch(this.Adapter, source, false);
		}

		public USysDoubletsFieldsItem GetItem(String source, Boolean uncommittedSnapshot)
		{
			return USysDoubletsFieldsItem.Fetch(this.Adapter, source, uncommittedSnapshot);
		}
		
		public Boolean Delete(String source)
		{
			return USysDoubletsFieldsItem.Delete(this.Adapter, source);
		}

		
		/// <summary>
		/// Fetches the full set with no key filter.
		/// </summary>
		public USysDoubletsFieldsSet GetList()
		{
			return USysDoubletsFieldsSet.Fetch(this.Adapter, false);
		}
		
		public USysDoubletsFieldsSet GetList(Boolean uncommittedSnapshot)
		{
			return USysDoubletsFieldsSet.Fetch(this.Adapter, uncommittedSnapshot);
		}
	}
}
