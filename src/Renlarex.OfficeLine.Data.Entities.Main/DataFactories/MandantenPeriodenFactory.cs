/*
 * Delegates to the static members of MandantenPeriodenItem and MandantenPeriodenSet with the
 * inherited Adapter and adds no checks. Items are keyed by jahr, periode and mandant, and lists by
 * mandant.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class MandantenPeriodenFactory : EntityFactory<MandantenPeriodenItem, MandantenPeriodenSet>
	{
		public MandantenPeriodenFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public MandantenPeriodenItem Create(short jahr, short periode, short mandant)
		{
			return MandantenPeriodenItem.Create(Adapter, jahr, periode, mandant);
		}

		public MandantenPeriodenItem GetItem(short jahr, short periode, short mandant)
		{
			// Passes uncommittedSnapshot false; for example, GetItem(10, 3, 1) calls
			// Fetch(Adapter, 10, 3, 1, false).
			return MandantenPeriodenItem.Fetch(Adapter, jahr, periode, mandant, false);
		}

		public MandantenPeriodenItem GetItem(short jahr, short periode, short mandant, bool uncommittedSnapshot)
		{
			return MandantenPeriodenItem.Fetch(Adapter, jahr, periode, mandant, uncommittedSnapshot);
		}

		public bool Delete(short jahr, short periode, short mandant)
		{
			// Returns the bool from MandantenPeriodenItem.Delete unchanged; all three key values
			// are short and are forwarded in the given order.
			return MandantenPeriodenItem.Delete(Adapter, jahr, periode, mandant);
		}

		public MandantenPeriodenSet GetList(short mandant)
		{
			return MandantenPeriodenSet.Fetch(Adapter,  mandant, false);
		}

		public MandantenPeriodenSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return MandantenPeriodenSet.Fetch(Adapter,  mandant, uncommittedSnapshot);
		}

	}
}
