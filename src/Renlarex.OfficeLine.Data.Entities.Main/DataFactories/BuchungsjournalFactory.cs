/*
 * Exposes BuchungsjournalItem by iD and BuchungsjournalSet by mandant through the inherited
 * Adapter. Create takes no arguments, and single rows need no mandant. Warning 1591 is turned off.
 */
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class BuchungsjournalFactory : EntityFactory<BuchungsjournalItem, BuchungsjournalSet>
	{
		public BuchungsjournalFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public BuchungsjournalItem Create()
		{
			return (BuchungsjournalItem.Create(Adapter));
		}

		/// <summary>
		/// Calls Fetch with uncommittedSnapshot fixed to false.
		/// </summary>
		public BuchungsjournalItem GetItem(int iD)
		{
			return (BuchungsjournalItem.Fetch(Adapter, iD, false));
		}

		public BuchungsjournalItem GetItem(int iD, bool uncommittedSnapshot)
		{
			return (BuchungsjournalItem.Fetch(Adapter, iD, uncommittedSnapshot));
		}

		/// <summary>
		/// Returns the bool from the item's Delete for this iD.
		/// </summary>
		public bool Delete(int iD)
		{
			return (BuchungsjournalItem.Delete(Adapter, iD));
		}

		public BuchungsjournalSet GetList(short mandant)
		{
			return (BuchungsjournalSet.Fetch(Adapter, mandant, false));
		}

		public BuchungsjournalSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return (BuchungsjournalSet.Fetch(Adapter, mandant, uncommittedSnapshot));
		}
	}
}
