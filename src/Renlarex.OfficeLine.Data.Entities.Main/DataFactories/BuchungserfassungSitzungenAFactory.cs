/*
 * Wraps BuchungserfassungSitzungenAItem and BuchungserfassungSitzungenASet and passes the
 * inherited Adapter on each call. Rows are keyed by sitzung and mandant, and the same pair is used
 * by Create, GetItem and Delete. Lists are available only per mandant. Warning 1591 is disabled.
 */
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class BuchungserfassungSitzungenAFactory : EntityFactory<BuchungserfassungSitzungenAItem, BuchungserfassungSitzungenASet>
	{
		public BuchungserfassungSitzungenAFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public BuchungserfassungSitzungenAItem Create(int sitzung, short mandant)
		{
			return (BuchungserfassungSitzungenAItem.Create(Adapter, sitzung, mandant));
		}

		/// <summary>
		/// Sets uncommittedSnapshot to false, so GetItem(5, 1) runs Fetch(Adapter, 5, 1, false).
		/// </summary>
		public BuchungserfassungSitzungenAItem GetItem(int sitzung, short mandant)
		{
			return (BuchungserfassungSitzungenAItem.Fetch(Adapter, sitzung, mandant, false));
		}

		public BuchungserfassungSitzungenAItem GetItem(int sitzung, short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungSitzungenAItem.Fetch(Adapter, sitzung, mandant, uncommittedSnapshot));
		}

		/// <summary>
		/// Returns the bool from the item's Delete unchanged.
		/// </summary>
		public bool Delete(int sitzung, short mandant)
		{
			return (BuchungserfassungSitzungenAItem.Delete(Adapter, sitzung, mandant));
		}

		public BuchungserfassungSitzungenASet GetList(short mandant)
		{
			return (BuchungserfassungSitzungenASet.Fetch(Adapter, mandant, false));
		}

		public BuchungserfassungSitzungenASet GetList(short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungSitzungenASet.Fetch(Adapter, mandant, uncommittedSnapshot));
		}
	}
}
