/*
 * Forwards BuchungserfassungTDivBGItem calls, keyed by iD only, and BuchungserfassungTDivBGSet
 * reads through the inherited Adapter. Lists come per mandant or per tan within a mandant. Create
 * takes no arguments. Warning 1591 is disabled.
 */
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class BuchungserfassungTDivBGFactory : EntityFactory<BuchungserfassungTDivBGItem, BuchungserfassungTDivBGSet>
	{
		public BuchungserfassungTDivBGFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public BuchungserfassungTDivBGItem Create()
		{
			return (BuchungserfassungTDivBGItem.Create(Adapter));
		}

		/// <summary>
		/// Fixes uncommittedSnapshot to false.
		/// </summary>
		public BuchungserfassungTDivBGItem GetItem(int iD)
		{
			return (BuchungserfassungTDivBGItem.Fetch(Adapter, iD, false));
		}

		public BuchungserfassungTDivBGItem GetItem(int iD, bool uncommittedSnapshot)
		{
			return (BuchungserfassungTDivBGItem.Fetch(Adapter, iD, uncommittedSnapshot));
		}

		/// <summary>
		/// Returns the item's Delete result for the given iD.
		/// </summary>
		public bool Delete(int iD)
		{
			return (BuchungserfassungTDivBGItem.Delete(Adapter, iD));
		}

		public BuchungserfassungTDivBGSet GetList(short mandant)
		{
			return (BuchungserfassungTDivBGSet.Fetch(Adapter, mandant, false));
		}

		public BuchungserfassungTDivBGSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungTDivBGSet.Fetch(Adapter, mandant, uncommittedSnapshot));
		}

		/// <summary>
		/// Adds tan as a filter, and this overload always needs the flag.
		/// </summary>
		public BuchungserfassungTDivBGSet GetList(int tan, short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungTDivBGSet.Fetch(Adapter, tan, mandant, uncommittedSnapshot));
		}
	}
}
