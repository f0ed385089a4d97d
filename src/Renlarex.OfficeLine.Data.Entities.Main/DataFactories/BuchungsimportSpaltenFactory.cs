/*
 * Wraps BuchungsimportSpaltenItem, keyed by importdefinition and spalte, and
 * BuchungsimportSpaltenSet, and passes the inherited Adapter on each call. Lists are either
 * unfiltered or limited to one importdefinition, and none takes a mandant. Warning 1591 is
 * disabled.
 */
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class BuchungsimportSpaltenFactory : EntityFactory<BuchungsimportSpaltenItem, BuchungsimportSpaltenSet>
	{
		public BuchungsimportSpaltenFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public BuchungsimportSpaltenItem Create(string importdefinition, short spalte)
		{
			return (BuchungsimportSpaltenItem.Create(Adapter, importdefinition, spalte));
		}

		/// <summary>
		/// Passes uncommittedSnapshot as false, so GetItem(d, 3) runs Fetch(Adapter, d, 3, false).
		/// </summary>
		public BuchungsimportSpaltenItem GetItem(string importdefinition, short spalte)
		{
			return (BuchungsimportSpaltenItem.Fetch(Adapter, importdefinition, spalte, false));
		}

		public BuchungsimportSpaltenItem GetItem(string importdefinition, short spalte, bool uncommittedSnapshot)
		{
			return (BuchungsimportSpaltenItem.Fetch(Adapter, importdefinition, spalte, uncommittedSnapshot));
		}

		/// <summary>
		/// Returns the item's Delete result for the two-part key.
		/// </summary>
		public bool Delete(string importdefinition, short spalte)
		{
			return (BuchungsimportSpaltenItem.Delete(Adapter, importdefinition, spalte));
		}

		public BuchungsimportSpaltenSet GetList()
		{
			return (BuchungsimportSpaltenSet.Fetch(Adapter, false));
		}

		public BuchungsimportSpaltenSet GetList(bool uncommittedSnapshot)
		{
			return (BuchungsimportSpaltenSet.Fetch(Adapter, uncommittedSnapshot));
		}

		/// <summary>
		/// Returns the rows of one importdefinition, whatever their spalte; the flag has no default
		/// here.
		/// </summary>
		public BuchungsimportSpaltenSet GetList(string importdefinition, bool uncommittedSnapshot)
		{
			return (BuchungsimportSpaltenSet.Fetch(Adapter, importdefinition, uncommittedSnapshot));
		}
	}
}
