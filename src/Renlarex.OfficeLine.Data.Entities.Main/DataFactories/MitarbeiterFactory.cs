/*
 * Forwards key values and the inherited Adapter to the static members of MitarbeiterItem and
 * MitarbeiterSet. Items are keyed by the string nummer plus mandant, and lists by mandant.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class MitarbeiterFactory : EntityFactory<MitarbeiterItem, MitarbeiterSet>
	{
		public MitarbeiterFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public MitarbeiterItem Create(string nummer, short mandant)
		{
			return MitarbeiterItem.Create(Adapter, nummer, mandant);
		}

		public MitarbeiterItem GetItem(string nummer, short mandant)
		{
			// Defaults uncommittedSnapshot to false: GetItem(nummer, 1) calls Fetch(Adapter,
			// nummer, 1, false).
			return MitarbeiterItem.Fetch(Adapter, nummer, mandant, false);
		}

		public MitarbeiterItem GetItem(string nummer, short mandant, bool uncommittedSnapshot)
		{
			return MitarbeiterItem.Fetch(Adapter, nummer, mandant, uncommittedSnapshot);
		}

		public bool Delete(string nummer, short mandant)
		{
			// Returns the bool from MitarbeiterItem.Delete without change.
			return MitarbeiterItem.Delete(Adapter, nummer, mandant);
		}

		public MitarbeiterSet GetList(short mandant)
		{
			return MitarbeiterSet.Fetch(Adapter,  mandant, false);
		}

		public MitarbeiterSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return MitarbeiterSet.Fetch(Adapter,  mandant, uncommittedSnapshot);
		}

	}
}
