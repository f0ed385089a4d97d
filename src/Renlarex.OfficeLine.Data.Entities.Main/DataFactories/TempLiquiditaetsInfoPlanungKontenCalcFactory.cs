/*
 * Forwards instance calls to the static Create, Fetch and Delete of
 * TempLiquiditaetsInfoPlanungKontenCalcItem and to its Set.Fetch, adding the Adapter inherited
 * from EntityFactory.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class TempLiquiditaetsInfoPlanungKontenCalcFactory : EntityFactory<TempLiquiditaetsInfoPlanungKontenCalcItem, TempLiquiditaetsInfoPlanungKontenCalcSet>
	{
		public TempLiquiditaetsInfoPlanungKontenCalcFactory(IEntityAdapter adapter) : base(adapter) {}
		
		/// <summary>
		/// Six key values pass in a fixed order. connID, position and kalenderwoche are int, and
		/// kontoVon and saKto are string. Passing kalenderwoche where position belongs, or saKto
		/// where kontoVon belongs, still compiles but addresses another row.
		/// </summary>
		public TempLiquiditaetsInfoPlanungKontenCalcItem Create(int connID, short zahlungsrichtung, int position, int kalenderwoche, string kontoVon, string saKto)
		{
			return TempLiquiditaetsInfoPlanungKontenCalcItem.Create(Adapter, connID, zahlungsrichtung, position, kalenderwoche, kontoVon, saKto);
		}

		/// <summary>
		/// Same as the overload below with uncommittedSnapshot false.
		/// </summary>
		public TempLiquiditaetsInfoPlanungKontenCalcItem GetItem(int connID, short zahlungsrichtung, int position, int kalenderwoche, string kontoVon, string saKto)
		{
			return TempLiquiditaetsInfoPlanungKontenCalcItem.Fetch(Adapter, connID, zahlungsrichtung, position, kalenderwoche, kontoVon, saKto, false);
		}

		public TempLiquiditaetsInfoPlanungKontenCalcItem GetItem(int connID, short zahlungsrichtung, int position, int kalenderwoche, string kontoVon, string saKto, bool uncommittedSnapshot)
		{
			return TempLiquiditaetsInfoPlanungKontenCalcItem.Fetch(Adapter, connID, zahlungsrichtung, position, kalenderwoche, kontoVon, saKto, uncommittedSnapshot);
		}

		/// <summary>
		/// Returns the bool from Item.Delete unchanged; this factory adds no check of its own.
		/// </summary>
		public bool Delete(int connID, short zahlungsrichtung, int position, int kalenderwoche, string kontoVon, string saKto)
		{
			return TempLiquiditaetsInfoPlanungKontenCalcItem.Delete(Adapter, connID, zahlungsrichtung, position, kalenderwoche, kontoVon, saKto);
		}

		/// <summary>
		/// Takes no filter. Set.Fetch gets only the adapter and false.
		/// </summary>
		public TempLiquiditaetsInfoPlanungKontenCalcSet GetList()
		{
			return TempLiquiditaetsInfoPlanungKontenCalcSet.Fetch(Adapter, false);
		}

		public TempLiquiditaetsInfoPlanungKontenCalcSet GetList(bool uncommittedSnapshot)
		{
			return TempLiquiditaetsInfoPlanungKontenCalcSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
