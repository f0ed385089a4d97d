/*
 * Exposes BuchungserfassungTDivAItem by iD and BuchungserfassungTDivASet by mandant through the
 * inherited Adapter. Create takes no key arguments. Warning 1591 is turned off.
 */
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class BuchungserfassungTDivAFactory : EntityFactory<BuchungserfassungTDivAItem, BuchungserfassungTDivASet>
	{
		public BuchungserfassungTDivAFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public BuchungserfassungTDivAItem Create()
		{
			return (BuchungserfassungTDivAItem.Create(Adapter));
		}

		/// <summary>
		/// Calls Fetch with uncommittedSnapshot as false.
		/// </summary>
		public BuchungserfassungTDivAItem GetItem(int iD)
		{
			return (BuchungserfassungTDivAItem.Fetch(Adapter, iD, false));
		}

		public BuchungserfassungTDivAItem GetItem(int iD, bool uncommittedSnapshot)
		{
			return (BuchungserfassungTDivAItem.Fetch(Adapter, iD, uncommittedSnapshot));
		}

		/// <summary>
		/// Deletes by iD alone, without mandant.
		/// </summary>
		public bool Delete(int iD)
		{
			return (BuchungserfassungTDivAItem.Delete(Adapter, iD));
		}

		public BuchungserfassungTDivASet GetList(short mandant)
		{
			return (BuchungserfassungTDivASet.Fetch(Adapter, mandant, false));
		}

		public BuchungserfassungTDivASet GetList(short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungTDivASet.Fetch(Adapter, mandant, uncommittedSnapshot));
		}
	}
}
