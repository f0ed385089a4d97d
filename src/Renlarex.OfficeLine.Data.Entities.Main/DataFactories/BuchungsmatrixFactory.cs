/*
 * Forwards to BuchungsmatrixItem and BuchungsmatrixSet with the inherited Adapter. A row is keyed
 * by six values: sollKto, sollArt, habenKto, habenArt, opEingabe and saldovortrag. Create, GetItem
 * and Delete take them in that order. Lists are unfiltered. Warning 1591 is suppressed.
 */
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class BuchungsmatrixFactory : EntityFactory<BuchungsmatrixItem, BuchungsmatrixSet>
	{
		public BuchungsmatrixFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public BuchungsmatrixItem Create(string sollKto, string sollArt, string habenKto, string habenArt, short opEingabe, bool saldovortrag)
		{
			return (BuchungsmatrixItem.Create(Adapter, sollKto, sollArt, habenKto, habenArt, opEingabe, saldovortrag));
		}

		/// <summary>
		/// Passes false for uncommittedSnapshot after the six key values.
		/// </summary>
		public BuchungsmatrixItem GetItem(string sollKto, string sollArt, string habenKto, string habenArt, short opEingabe, bool saldovortrag)
		{
			return (BuchungsmatrixItem.Fetch(Adapter, sollKto, sollArt, habenKto, habenArt, opEingabe, saldovortrag, false));
		}

		public BuchungsmatrixItem GetItem(string sollKto, string sollArt, string habenKto, string habenArt, short opEingabe, bool saldovortrag, bool uncommittedSnapshot)
		{
			return (BuchungsmatrixItem.Fetch(Adapter, sollKto, sollArt, habenKto, habenArt, opEingabe, saldovortrag, uncommittedSnapshot));
		}

		/// <summary>
		/// Because saldovortrag is part of the key, rows that differ only in that bool are deleted
		/// separately.
		/// </summary>
		public bool Delete(string sollKto, string sollArt, string habenKto, string habenArt, short opEingabe, bool saldovortrag)
		{
			return (BuchungsmatrixItem.Delete(Adapter, sollKto, sollArt, habenKto, habenArt, opEingabe, saldovortrag));
		}

		/// <summary>
		/// Reads every row with the flag set to false, and takes no mandant.
		/// </summary>
		public BuchungsmatrixSet GetList()
		{
			return (BuchungsmatrixSet.Fetch(Adapter, false));
		}

		public BuchungsmatrixSet GetList(bool uncommittedSnapshot)
		{
			return (BuchungsmatrixSet.Fetch(Adapter, uncommittedSnapshot));
		}
	}
}
