/*
 * Maps key values onto the static Create, Fetch and Delete of LiquiditaetsInfoPlanungItem and onto
 * LiquiditaetsInfoPlanungSet.Fetch, always supplying the inherited Adapter. Unlike most of the
 * sibling factories, mandant comes first in the item key, followed by zahlungsrichtung and then
 * position.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class LiquiditaetsInfoPlanungFactory : EntityFactory<LiquiditaetsInfoPlanungItem, LiquiditaetsInfoPlanungSet>
	{
		public LiquiditaetsInfoPlanungFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Argument order matters here: mandant and zahlungsrichtung are both short, so swapping
		/// them still compiles and selects a different key.
		/// </summary>
		public LiquiditaetsInfoPlanungItem Create(short mandant, short zahlungsrichtung, int position)
		{
			return LiquiditaetsInfoPlanungItem.Create(Adapter, mandant, zahlungsrichtung, position);
		}

		public LiquiditaetsInfoPlanungItem GetItem(short mandant, short zahlungsrichtung, int position)
		{
			// Defaults uncommittedSnapshot to false.
			return LiquiditaetsInfoPlanungItem.Fetch(Adapter, mandant, zahlungsrichtung, position, false);
		}

		public LiquiditaetsInfoPlanungItem GetItem(short mandant, short zahlungsrichtung, int position, bool uncommittedSnapshot)
		{
			return LiquiditaetsInfoPlanungItem.Fetch(Adapter, mandant, zahlungsrichtung, position, uncommittedSnapshot);
		}

		public bool Delete(short mandant, short zahlungsrichtung, int position)
		{
			return LiquiditaetsInfoPlanungItem.Delete(Adapter, mandant, zahlungsrichtung, position);
		}

		public LiquiditaetsInfoPlanungSet GetList(short mandant)
		{
			return LiquiditaetsInfoPlanungSet.Fetch(Adapter,  mandant, false);
		}

		public LiquiditaetsInfoPlanungSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return LiquiditaetsInfoPlanungSet.Fetch(Adapter,  mandant, uncommittedSnapshot);
		}

	}
}
