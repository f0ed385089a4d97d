/*
 * Wraps BuchungstransferPositionenItem and BuchungstransferPositionenSet and passes the inherited
 * Adapter on every call. A row is addressed by iD, stapel and mandant, but Create receives only
 * stapel and mandant. Lists are read per mandant. Warning 1591 is disabled.
 */
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class BuchungstransferPositionenFactory : EntityFactory<BuchungstransferPositionenItem, BuchungstransferPositionenSet>
	{
		public BuchungstransferPositionenFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Takes no iD, while GetItem and Delete require one alongside stapel and mandant.
		/// </summary>
		public BuchungstransferPositionenItem Create(int stapel, short mandant)
		{
			return (BuchungstransferPositionenItem.Create(Adapter, stapel, mandant));
		}

		/// <summary>
		/// Passes uncommittedSnapshot as false; GetItem(1, 20, 1) becomes Fetch(Adapter, 1, 20, 1,
		/// false).
		/// </summary>
		public BuchungstransferPositionenItem GetItem(int iD, int stapel, short mandant)
		{
			return (BuchungstransferPositionenItem.Fetch(Adapter, iD, stapel, mandant, false));
		}

		public BuchungstransferPositionenItem GetItem(int iD, int stapel, short mandant, bool uncommittedSnapshot)
		{
			return (BuchungstransferPositionenItem.Fetch(Adapter, iD, stapel, mandant, uncommittedSnapshot));
		}

		/// <summary>
		/// Returns the item's Delete result for the three-part key.
		/// </summary>
		public bool Delete(int iD, int stapel, short mandant)
		{
			return (BuchungstransferPositionenItem.Delete(Adapter, iD, stapel, mandant));
		}

		public BuchungstransferPositionenSet GetList(short mandant)
		{
			return (BuchungstransferPositionenSet.Fetch(Adapter, mandant, false));
		}

		public BuchungstransferPositionenSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return (BuchungstransferPositionenSet.Fetch(Adapter, mandant, uncommittedSnapshot));
		}
	}
}
