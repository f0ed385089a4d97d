/*
 * Forwards create, fetch, delete and list calls for doublet-rule entities, keyed by the Int16
 * doubletRule, to static methods on the item and set types. Each method passes along the Adapter
 * from the EntityFactory base.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	using System;

	using Renlarex.OfficeLine.Data;
	
	public class USysDoubletsRulesFactory : EntityFactory<USysDoubletsRulesItem, USysDoubletsRulesSet>
	{
		public USysDoubletsRulesFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		/// <summary>
		/// The rule key comes from the caller; nothing here allocates or checks it.
		/// </summary>
		public USysDoubletsRulesItem Create(Int16 doubletRule)
		{
			return USysDoubletsRulesItem.Create(this.Adapter, doubletRule);
		}
		
		/// <summary>
		/// Passes false for uncommittedSnapshot.
		/// </summary>
		public USysDoubletsRulesItem GetItem(Int16 doubletRule)
		{
			return USysDoubletsRulesItem.Fetch(this.Adapter, doubletRule, false);
		}

		public USysDoubletsRulesItem GetItem(Int16 doubletRule, Boolean uncommittedSnapshot)
		{
			return USysDoubletsRulesItem.Fetch(this.Adapter, doubletRule, uncommittedSnapshot);
		}
		
		public Boolean Delete(Int16 doubletRule)
		{
			return USysDoubletsRulesItem.Delete(this.Adapter, doubletRule);
		}

		
		/// <summary>
		/// Returns the unfiltered rule set.
		/// </summary>
		public USysDoubletsRulesSet GetList()
		{
			return USysDoubletsRulesSet.Fetch(this.Adapter, false);
		}
		
		public USysDoubletsRulesSet GetList(Boolean uncommittedSnapshot)
		{
			return USysDoubletsRulesSet.Fetch(this.Adapter, uncommittedSnapshot);
		}
	}
}
