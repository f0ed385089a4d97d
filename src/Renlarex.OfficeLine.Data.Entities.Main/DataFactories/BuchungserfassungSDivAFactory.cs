/*
 * Exposes BuchungserfassungSDivAItem by iD and BuchungserfassungSDivASet by mandant, and hands the
 * inherited Adapter to each static call. Create takes no key arguments. Warning 1591 is disabled.
 */
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class BuchungserfassungSDivAFactory : EntityFactory<BuchungserfassungSDivAItem, BuchungserfassungSDivASet>
	{
		public BuchungserfassungSDivAFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public BuchungserfassungSDivAItem Create()
		{
			return (BuchungserfassungSDivAItem.Create(Adapter));
		}

		/// <summary>
		/// Passes false for uncommittedSnapshot.
		/// </summary>
		public BuchungserfassungSDivAItem GetItem(int iD)
		{
			return (BuchungserfassungSDivAItem.Fetch(Adapter, iD, false));
		}

		public BuchungserfassungSDivAItem GetItem(int iD, bool uncommittedSnapshot)
		{
			return (BuchungserfassungSDivAItem.Fetch(Adapter, iD, uncommittedSnapshot));
		}

		/// <summary>
		/// Uses iD alone, with no mandant.
		/// </summary>
		public bool Delete(int iD)
		{
			return (BuchungserfassungSDivAItem.Delete(Adapter, iD));
		}

		public BuchungserfassungSDivASet GetList(short mandant)
		{
			return (BuchungserfassungSDivASet.Fetch(Adapter, mandant, false));
		}

		public BuchungserfassungSDivASet GetList(short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungSDivASet.Fetch(Adapter, mandant, uncommittedSnapshot));
		}
	}
}
