/*
 * Forwards key values plus the inherited Adapter to the static Create, Fetch and Delete of
 * LiquiditaetsInfoItem and to LiquiditaetsInfoSet.Fetch, and returns their results unchanged.
 * Items are keyed by woche and mandant, and lists are chosen by mandant only.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class LiquiditaetsInfoFactory : EntityFactory<LiquiditaetsInfoItem, LiquiditaetsInfoSet>
	{
		public LiquiditaetsInfoFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public LiquiditaetsInfoItem Create(int woche, short mandant)
		{
			return LiquiditaetsInfoItem.Create(Adapter, woche, mandant);
		}

		public LiquiditaetsInfoItem GetItem(int woche, short mandant)
		{
			// This is the same as the three-argument overload with uncommittedSnapshot set to
			// false, so GetItem(5, 1) calls Fetch(Adapter, 5, 1, false).
			return LiquiditaetsInfoItem.Fetch(Adapter, woche, mandant, false);
		}

		public LiquiditaetsInfoItem GetItem(int woche, short mandant, bool uncommittedSnapshot)
		{
			return LiquiditaetsInfoItem.Fetch(Adapter, woche, mandant, uncommittedSnapshot);
		}

		public bool Delete(int woche, short mandant)
		{
			return LiquiditaetsInfoItem.Delete(Adapter, woche, mandant);
		}

		public LiquiditaetsInfoSet GetList(short mandant)
		{
			return LiquiditaetsInfoSet.Fetch(Adapter,  mandant, false);
		}

		public LiquiditaetsInfoSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return LiquiditaetsInfoSet.Fetch(Adapter,  mandant, uncommittedSnapshot);
		}

	}
}
