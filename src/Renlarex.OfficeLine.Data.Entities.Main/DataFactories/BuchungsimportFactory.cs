/*
 * Forwards to BuchungsimportItem, keyed by the string importdefinition alone, and to
 * BuchungsimportSet with the inherited Adapter. No call takes a mandant, and the lists are
 * unfiltered. Warning 1591 is switched off.
 */
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class BuchungsimportFactory : EntityFactory<BuchungsimportItem, BuchungsimportSet>
	{
		public BuchungsimportFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public BuchungsimportItem Create(string importdefinition)
		{
			return (BuchungsimportItem.Create(Adapter, importdefinition));
		}

		/// <summary>
		/// Sets uncommittedSnapshot to false.
		/// </summary>
		public BuchungsimportItem GetItem(string importdefinition)
		{
			return (BuchungsimportItem.Fetch(Adapter, importdefinition, false));
		}

		public BuchungsimportItem GetItem(string importdefinition, bool uncommittedSnapshot)
		{
			return (BuchungsimportItem.Fetch(Adapter, importdefinition, uncommittedSnapshot));
		}

		public bool Delete(string importdefinition)
		{
			return (BuchungsimportItem.Delete(Adapter, importdefinition));
		}

		/// <summary>
		/// Calls the set's Fetch with only the Adapter and false.
		/// </summary>
		public BuchungsimportSet GetList()
		{
			return (BuchungsimportSet.Fetch(Adapter, false));
		}

		public BuchungsimportSet GetList(bool uncommittedSnapshot)
		{
			return (BuchungsimportSet.Fetch(Adapter, uncommittedSnapshot));
		}
	}
}
