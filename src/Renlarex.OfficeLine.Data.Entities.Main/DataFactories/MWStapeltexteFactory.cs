/*
 * Forwards key values and the inherited Adapter to the static members of MWStapeltexteItem and
 * MWStapeltexteSet, with no value checked or changed on the way. Items are keyed by tANStapeltext
 * and mandant, and lists are selected by mandant.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class MWStapeltexteFactory : EntityFactory<MWStapeltexteItem, MWStapeltexteSet>
	{
		public MWStapeltexteFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public MWStapeltexteItem Create(int tANStapeltext, short mandant)
		{
			return MWStapeltexteItem.Create(Adapter, tANStapeltext, mandant);
		}

		public MWStapeltexteItem GetItem(int tANStapeltext, short mandant)
		{
			// Equivalent to the next overload with uncommittedSnapshot set to false.
			return MWStapeltexteItem.Fetch(Adapter, tANStapeltext, mandant, false);
		}

		public MWStapeltexteItem GetItem(int tANStapeltext, short mandant, bool uncommittedSnapshot)
		{
			return MWStapeltexteItem.Fetch(Adapter, tANStapeltext, mandant, uncommittedSnapshot);
		}

		public bool Delete(int tANStapeltext, short mandant)
		{
			// Returns the bool of MWStapeltexteItem.Delete as is.
			return MWStapeltexteItem.Delete(Adapter, tANStapeltext, mandant);
		}

		public MWStapeltexteSet GetList(short mandant)
		{
			return MWStapeltexteSet.Fetch(Adapter,  mandant, false);
		}

		public MWStapeltexteSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return MWStapeltexteSet.Fetch(Adapter,  mandant, uncommittedSnapshot);
		}

	}
}
