/*
 * Passes key values and the inherited Adapter through to the static members of
 * LiquiditaetsInfoPlanungKontenItem and LiquiditaetsInfoPlanungKontenSet. The item key extends the
 * one in LiquiditaetsInfoPlanungFactory with kontoVon, in the order mandant, zahlungsrichtung,
 * position, kontoVon. Lists take only mandant and no position.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class LiquiditaetsInfoPlanungKontenFactory : EntityFactory<LiquiditaetsInfoPlanungKontenItem, LiquiditaetsInfoPlanungKontenSet>
	{
		public LiquiditaetsInfoPlanungKontenFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public LiquiditaetsInfoPlanungKontenItem Create(short mandant, short zahlungsrichtung, int position, string kontoVon)
		{
			return LiquiditaetsInfoPlanungKontenItem.Create(Adapter, mandant, zahlungsrichtung, position, kontoVon);
		}

		public LiquiditaetsInfoPlanungKontenItem GetItem(short mandant, short zahlungsrichtung, int position, string kontoVon)
		{
			// Fixed to uncommittedSnapshot false; for example, GetItem(1, 2, 10, kontoVon) calls
			// Fetch(Adapter, 1, 2, 10, kontoVon, false).
			return LiquiditaetsInfoPlanungKontenItem.Fetch(Adapter, mandant, zahlungsrichtung, position, kontoVon, false);
		}

		public LiquiditaetsInfoPlanungKontenItem GetItem(short mandant, short zahlungsrichtung, int position, string kontoVon, bool uncommittedSnapshot)
		{
			return LiquiditaetsInfoPlanungKontenItem.Fetch(Adapter, mandant, zahlungsrichtung, position, kontoVon, uncommittedSnapshot);
		}

		public bool Delete(short mandant, short zahlungsrichtung, int position, string kontoVon)
		{
			// Returns the bool reported by LiquiditaetsInfoPlanungKontenItem.Delete without
			// interpreting it.
			return LiquiditaetsInfoPlanungKontenItem.Delete(Adapter, mandant, zahlungsrichtung, position, kontoVon);
		}

		public LiquiditaetsInfoPlanungKontenSet GetList(short mandant)
		{
			return LiquiditaetsInfoPlanungKontenSet.Fetch(Adapter,  mandant, false);
		}

		public LiquiditaetsInfoPlanungKontenSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return LiquiditaetsInfoPlanungKontenSet.Fetch(Adapter,  mandant, uncommittedSnapshot);
		}

	}
}
