/*
 * Forwards key values and the inherited Adapter to the static members of
 * LiquiditaetsInfoOptionenItem and LiquiditaetsInfoOptionenSet and adds no logic of its own. An
 * item is identified by typ, schluessel and mandant in that order, and lists are filtered by
 * mandant alone.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class LiquiditaetsInfoOptionenFactory : EntityFactory<LiquiditaetsInfoOptionenItem, LiquiditaetsInfoOptionenSet>
	{
		public LiquiditaetsInfoOptionenFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public LiquiditaetsInfoOptionenItem Create(short typ, string schluessel, short mandant)
		{
			return LiquiditaetsInfoOptionenItem.Create(Adapter, typ, schluessel, mandant);
		}

		public LiquiditaetsInfoOptionenItem GetItem(short typ, string schluessel, short mandant)
		{
			// Passes false for uncommittedSnapshot; use the next overload to choose it explicitly.
			return LiquiditaetsInfoOptionenItem.Fetch(Adapter, typ, schluessel, mandant, false);
		}

		public LiquiditaetsInfoOptionenItem GetItem(short typ, string schluessel, short mandant, bool uncommittedSnapshot)
		{
			return LiquiditaetsInfoOptionenItem.Fetch(Adapter, typ, schluessel, mandant, uncommittedSnapshot);
		}

		public bool Delete(short typ, string schluessel, short mandant)
		{
			// The bool comes straight from LiquiditaetsInfoOptionenItem.Delete, and schluessel is
			// passed on exactly as given.
			return LiquiditaetsInfoOptionenItem.Delete(Adapter, typ, schluessel, mandant);
		}

		public LiquiditaetsInfoOptionenSet GetList(short mandant)
		{
			return LiquiditaetsInfoOptionenSet.Fetch(Adapter,  mandant, false);
		}

		public LiquiditaetsInfoOptionenSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return LiquiditaetsInfoOptionenSet.Fetch(Adapter,  mandant, uncommittedSnapshot);
		}

	}
}
