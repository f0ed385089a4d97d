/*
 * Has the same shape as the SitzungenA factory but targets BuchungserfassungSitzungenItem and
 * BuchungserfassungSitzungenSet, with every call passing the inherited Adapter. A row is keyed by
 * sitzung and mandant, and lists are read per mandant. Warning 1591 is suppressed for the file.
 */
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class BuchungserfassungSitzungenFactory : EntityFactory<BuchungserfassungSitzungenItem, BuchungserfassungSitzungenSet>
	{
		public BuchungserfassungSitzungenFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public BuchungserfassungSitzungenItem Create(int sitzung, short mandant)
		{
			return (BuchungserfassungSitzungenItem.Create(Adapter, sitzung, mandant));
		}

		/// <summary>
		/// Passes false for uncommittedSnapshot.
		/// </summary>
		public BuchungserfassungSitzungenItem GetItem(int sitzung, short mandant)
		{
			return (BuchungserfassungSitzungenItem.Fetch(Adapter, sitzung, mandant, false));
		}

		public BuchungserfassungSitzungenItem GetItem(int sitzung, short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungSitzungenItem.Fetch(Adapter, sitzung, mandant, uncommittedSnapshot));
		}

		/// <summary>
		/// Returns whatever the item's Delete reports for this sitzung and mandant.
		/// </summary>
		public bool Delete(int sitzung, short mandant)
		{
			return (BuchungserfassungSitzungenItem.Delete(Adapter, sitzung, mandant));
		}

		public BuchungserfassungSitzungenSet GetList(short mandant)
		{
			return (BuchungserfassungSitzungenSet.Fetch(Adapter, mandant, false));
		}

		public BuchungserfassungSitzungenSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungSitzungenSet.Fetch(Adapter, mandant, uncommittedSnapshot));
		}
	}
}
