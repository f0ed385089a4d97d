/*
 * Wraps BuchungserfassungSDivBGItem, addressed by iD only, and BuchungserfassungSDivBGSet, read
 * per mandant or per tan within a mandant, and passes the inherited Adapter on every call. Create
 * takes no arguments. Warning 1591 is suppressed.
 */
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class BuchungserfassungSDivBGFactory : EntityFactory<BuchungserfassungSDivBGItem, BuchungserfassungSDivBGSet>
	{
		public BuchungserfassungSDivBGFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public BuchungserfassungSDivBGItem Create()
		{
			return (BuchungserfassungSDivBGItem.Create(Adapter));
		}

		/// <summary>
		/// Fixes uncommittedSnapshot to false.
		/// </summary>
		public BuchungserfassungSDivBGItem GetItem(int iD)
		{
			return (BuchungserfassungSDivBGItem.Fetch(Adapter, iD, false));
		}

		public BuchungserfassungSDivBGItem GetItem(int iD, bool uncommittedSnapshot)
		{
			return (BuchungserfassungSDivBGItem.Fetch(Adapter, iD, uncommittedSnapshot));
		}

		public bool Delete(int iD)
		{
			// Returns the item's Delete result for the given iD.
			return (BuchungserfassungSDivBGItem.Delete(Adapter, iD));
		}

		public BuchungserfassungSDivBGSet GetList(short mandant)
		{
			return (BuchungserfassungSDivBGSet.Fetch(Adapter, mandant, false));
		}

		public BuchungserfassungSDivBGSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungSDivBGSet.Fetch(Adapter, mandant, uncommittedSnapshot));
		}

		/// <summary>
		/// The tan filter has no form without the flag, so callers always pass it.
		/// </summary>
		public BuchungserfassungSDivBGSet GetList(int tan, short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungSDivBGSet.Fetch(Adapter, tan, mandant, uncommittedSnapshot));
		}
	}
}
