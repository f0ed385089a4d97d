/*
 * Delegates to the static members of MWPositionenItem and MWPositionenSet with the inherited
 * Adapter. An item is keyed by tANMahnung, position and mandant, matching the tANMahnung key of
 * MWMahnungenFactory. Lists can be taken for a whole mandant or for one tANMahnung.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class MWPositionenFactory : EntityFactory<MWPositionenItem, MWPositionenSet>
	{
		public MWPositionenFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// position is a short, so values above 32767 cannot be passed.
		/// </summary>
		public MWPositionenItem Create(int tANMahnung, short position, short mandant)
		{
			return MWPositionenItem.Create(Adapter, tANMahnung, position, mandant);
		}

		public MWPositionenItem GetItem(int tANMahnung, short position, short mandant)
		{
			return MWPositionenItem.Fetch(Adapter, tANMahnung, position, mandant, false);
		}

		public MWPositionenItem GetItem(int tANMahnung, short position, short mandant, bool uncommittedSnapshot)
		{
			return MWPositionenItem.Fetch(Adapter, tANMahnung, position, mandant, uncommittedSnapshot);
		}

		public bool Delete(int tANMahnung, short position, short mandant)
		{
			return MWPositionenItem.Delete(Adapter, tANMahnung, position, mandant);
		}

		public MWPositionenSet GetList(short mandant)
		{
			return MWPositionenSet.Fetch(Adapter,  mandant, false);
		}

		public MWPositionenSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return MWPositionenSet.Fetch(Adapter,  mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// The leading int tANMahnung sets this apart from the other GetList overloads; unlike
		/// them, it has no version that defaults uncommittedSnapshot.
		/// </summary>
		public MWPositionenSet GetList(int tANMahnung, short mandant, bool uncommittedSnapshot)
		{
			return MWPositionenSet.Fetch(Adapter, tANMahnung, mandant, uncommittedSnapshot);
		}

	}
}
