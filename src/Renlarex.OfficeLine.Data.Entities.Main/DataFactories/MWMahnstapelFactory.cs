/*
 * Wraps the static members of MWMahnstapelItem and MWMahnstapelSet, handing each the inherited
 * Adapter. Items are keyed by tANMahnstapel and mandant, and the list overloads take mandant only.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class MWMahnstapelFactory : EntityFactory<MWMahnstapelItem, MWMahnstapelSet>
	{
		/// <summary>
		/// The adapter goes only to the base constructor; every method here reads it back through
		/// the inherited Adapter property.
		/// </summary>
		public MWMahnstapelFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public MWMahnstapelItem Create(int tANMahnstapel, short mandant)
		{
			return MWMahnstapelItem.Create(Adapter, tANMahnstapel, mandant);
		}

		public MWMahnstapelItem GetItem(int tANMahnstapel, short mandant)
		{
			// Passes uncommittedSnapshot false.
			return MWMahnstapelItem.Fetch(Adapter, tANMahnstapel, mandant, false);
		}

		public MWMahnstapelItem GetItem(int tANMahnstapel, short mandant, bool uncommittedSnapshot)
		{
			return MWMahnstapelItem.Fetch(Adapter, tANMahnstapel, mandant, uncommittedSnapshot);
		}

		public bool Delete(int tANMahnstapel, short mandant)
		{
			return MWMahnstapelItem.Delete(Adapter, tANMahnstapel, mandant);
		}

		public MWMahnstapelSet GetList(short mandant)
		{
			return MWMahnstapelSet.Fetch(Adapter,  mandant, false);
		}

		public MWMahnstapelSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return MWMahnstapelSet.Fetch(Adapter,  mandant, uncommittedSnapshot);
		}

	}
}
