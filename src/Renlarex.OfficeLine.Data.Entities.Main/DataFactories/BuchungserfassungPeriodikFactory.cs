/*
 * Forwards to BuchungserfassungPeriodikItem and BuchungserfassungPeriodikSet with the inherited
 * Adapter. Rows are keyed by iD and mandant, and here Create takes the iD from the caller. Lists
 * are read per mandant. Warning 1591 is turned off.
 */
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class BuchungserfassungPeriodikFactory : EntityFactory<BuchungserfassungPeriodikItem, BuchungserfassungPeriodikSet>
	{
		public BuchungserfassungPeriodikFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public BuchungserfassungPeriodikItem Create(int iD, short mandant)
		{
			return (BuchungserfassungPeriodikItem.Create(Adapter, iD, mandant));
		}

		/// <summary>
		/// Passes uncommittedSnapshot as false; GetItem(4, 1) becomes Fetch(Adapter, 4, 1, false).
		/// </summary>
		public BuchungserfassungPeriodikItem GetItem(int iD, short mandant)
		{
			return (BuchungserfassungPeriodikItem.Fetch(Adapter, iD, mandant, false));
		}

		public BuchungserfassungPeriodikItem GetItem(int iD, short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungPeriodikItem.Fetch(Adapter, iD, mandant, uncommittedSnapshot));
		}

		/// <summary>
		/// Returns the item's Delete result for iD and mandant.
		/// </summary>
		public bool Delete(int iD, short mandant)
		{
			return (BuchungserfassungPeriodikItem.Delete(Adapter, iD, mandant));
		}

		public BuchungserfassungPeriodikSet GetList(short mandant)
		{
			return (BuchungserfassungPeriodikSet.Fetch(Adapter, mandant, false));
		}

		public BuchungserfassungPeriodikSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungPeriodikSet.Fetch(Adapter, mandant, uncommittedSnapshot));
		}
	}
}
