/*
 * Routes create, fetch, delete and list requests for fuzzy doublet-rule entities to their item and
 * set types. Each method passes the base class's Adapter, and items are keyed by the Int16
 * fuzzyRule.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	using System;

	using Renlarex.OfficeLine.Data;
	
	public class USysDoubletsRulesFuzzyFactory : EntityFactory<USysDoubletsRulesFuzzyItem, USysDoubletsRulesFuzzySet>
	{
		public USysDoubletsRulesFuzzyFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		/// <summary>
		/// fuzzyRule is supplied by the caller and passed through unchanged; no uniqueness check
		/// happens at this level.
		/// </summary>
		public USysDoubletsRulesFuzzyItem Create(Int16 fuzzyRule)
		{
			return USysDoubletsRulesFuzzyItem.Create(this.Adapter, fuzzyRule);
		}
		
		/// <summary>
		/// Defaults uncommittedSnapshot to false and otherwise behaves like the two-argument
		/// overload.
		/// </summary>
		public USysDoubletsRulesFuzzyItem GetItem(Int16 fuzzyRule)
		{
			return USysDoubletsRulesFuzzyItem.Fetch(this.Adapter, fuzzyRule, false);
		}

		public USysDoubletsRulesFuzzyItem GetItem(Int16 fuzzyRule, Boolean uncommittedSnapshot)
		{
			return USysDoubletsRulesFuzzyItem.Fetch(this.Adapter, fuzzyRule, uncommittedSnapshot);
		}
		
		public Boolean Delete(Int16 fuzzyRule)
		{
			return USysDoubletsRulesFuzzyItem.Delete(this.Adapter, fuzzyRule);
		}

		
		/// <summary>
		/// Lists all fuzzy rules with no filter argument.
		/// </summary>
		public USysDoubletsRulesFuzzySet GetList()
		{
			return USysDoubletsRulesFuzzySet.Fetch(this.Adapter, false);
		}
		
		public USysDoubletsRulesFuzzySet GetList(Boolean uncommittedSnapshot)
		{
			return USysDoubletsRulesFuzzySet.Fetch(this.Adapter, uncommittedSnapshot);
		}
	}
}
