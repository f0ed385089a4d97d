/*
 * Forwards instance calls to the static Create, Fetch and Delete of
 * TempLiquiditaetsInfoPlanungKontenItem and to TempLiquiditaetsInfoPlanungKontenSet.Fetch,
 * inserting the inherited Adapter.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class TempLiquiditaetsInfoPlanungKontenFactory : EntityFactory<TempLiquiditaetsInfoPlanungKontenItem, TempLiquiditaetsInfoPlanungKontenSet>
	{
		public TempLiquiditaetsInfoPlanungKontenFactory(IEntityAdapter adapter) : base(adapter) {}
		
		/// <summary>
		/// The key is the pair connID and kontoVon, passed in this order to Create, Fetch and
		/// Delete.
		/// </summary>
		public TempLiquiditaetsInfoPlanungKontenItem Create(int connID, string kontoVon)
		{
			return TempLiquiditaetsInfoPlanungKontenItem.Create(Adapter, connID, kontoVon);
		}

		/// <summary>
		/// Equivalent to the overload below with uncommittedSnapshot false.
		/// </summary>
		public TempLiquiditaetsInfoPlanungKontenItem GetItem(int connID, string kontoVon)
		{
			return TempLiquiditaetsInfoPlanungKontenItem.Fetch(Adapter, connID, kontoVon, false);
		}

		public TempLiquiditaetsInfoPlanungKontenItem GetItem(int connID, string kontoVon, bool uncommittedSnapshot)
		{
			return TempLiquiditaetsInfoPlanungKontenItem.Fetch(Adapter, connID, kontoVon, uncommittedSnapshot);
		}

		public bool Delete(int connID, string kontoVon)
		{
			return TempLiquiditaetsInfoPlanungKontenItem.Delete(Adapter, connID, kontoVon);
		}

		/// <summary>
		/// Unfiltered. Only the adapter and the snapshot flag are forwarded to Set.Fetch.
		/// </summary>
		public TempLiquiditaetsInfoPlanungKontenSet GetList()
		{
			return TempLiquiditaetsInfoPlanungKontenSet.Fetch(Adapter, false);
		}

		public TempLiquiditaetsInfoPlanungKontenSet GetList(bool uncommittedSnapshot)
		{
			return TempLiquiditaetsInfoPlanungKontenSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
