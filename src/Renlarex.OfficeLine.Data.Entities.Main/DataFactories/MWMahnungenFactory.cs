/*
 * Forwards to the static members of MWMahnungenItem and MWMahnungenSet with the inherited Adapter.
 * Besides the usual mandant-wide lists, it offers two filtered list queries: one by tANStapeltext
 * and one by tANMahnstapel. These are the same key names used by MWStapeltexteFactory and
 * MWMahnstapelFactory.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class MWMahnungenFactory : EntityFactory<MWMahnungenItem, MWMahnungenSet>
	{
		public MWMahnungenFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public MWMahnungenItem Create(int tANMahnung, short mandant)
		{
			return MWMahnungenItem.Create(Adapter, tANMahnung, mandant);
		}

		public MWMahnungenItem GetItem(int tANMahnung, short mandant)
		{
			return MWMahnungenItem.Fetch(Adapter, tANMahnung, mandant, false);
		}

		public MWMahnungenItem GetItem(int tANMahnung, short mandant, bool uncommittedSnapshot)
		{
			return MWMahnungenItem.Fetch(Adapter, tANMahnung, mandant, uncommittedSnapshot);
		}

		public bool Delete(int tANMahnung, short mandant)
		{
			return MWMahnungenItem.Delete(Adapter, tANMahnung, mandant);
		}

		public MWMahnungenSet GetList(short mandant)
		{
			return MWMahnungenSet.Fetch(Adapter,  mandant, false);
		}

		public MWMahnungenSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return MWMahnungenSet.Fetch(Adapter,  mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// There is no overload without uncommittedSnapshot, so callers must choose it;
		/// tANStapeltext and mandant go to FetchByMWStapeltexte in that order.
		/// </summary>
		public MWMahnungenSet GetListByMWStapeltexte(int tANStapeltext, short mandant, bool uncommittedSnapshot)
		{
			return MWMahnungenSet.FetchByMWStapeltexte(Adapter, tANStapeltext, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// Works like the previous method but selects through FetchByMWMahnstapel using
		/// tANMahnstapel.
		/// </summary>
		public MWMahnungenSet GetListByMWMahnstapel(int tANMahnstapel, short mandant, bool uncommittedSnapshot)
		{
			return MWMahnungenSet.FetchByMWMahnstapel(Adapter, tANMahnstapel, mandant, uncommittedSnapshot);
		}

	}
}
