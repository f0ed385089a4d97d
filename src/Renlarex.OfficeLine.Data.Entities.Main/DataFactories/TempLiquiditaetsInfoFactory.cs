/*
 * Forwards instance calls to the static Create, Fetch and Delete of TempLiquiditaetsInfoItem and
 * to TempLiquiditaetsInfoSet.Fetch, supplying the inherited Adapter first.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class TempLiquiditaetsInfoFactory : EntityFactory<TempLiquiditaetsInfoItem, TempLiquiditaetsInfoSet>
	{
		public TempLiquiditaetsInfoFactory(IEntityAdapter adapter) : base(adapter) {}
		
		/// <summary>
		/// The key is belPosID, mode, connID and zKDID, in that order for every item call. Three of
		/// them are int, so a swap among belPosID, connID and zKDID is not caught when compiling.
		/// </summary>
		public TempLiquiditaetsInfoItem Create(int belPosID, short mode, int connID, int zKDID)
		{
			return TempLiquiditaetsInfoItem.Create(Adapter, belPosID, mode, connID, zKDID);
		}

		public TempLiquiditaetsInfoItem GetItem(int belPosID, short mode, int connID, int zKDID)
		{
			return TempLiquiditaetsInfoItem.Fetch(Adapter, belPosID, mode, connID, zKDID, false);
		}

		public TempLiquiditaetsInfoItem GetItem(int belPosID, short mode, int connID, int zKDID, bool uncommittedSnapshot)
		{
			return TempLiquiditaetsInfoItem.Fetch(Adapter, belPosID, mode, connID, zKDID, uncommittedSnapshot);
		}

		public bool Delete(int belPosID, short mode, int connID, int zKDID)
		{
			return TempLiquiditaetsInfoItem.Delete(Adapter, belPosID, mode, connID, zKDID);
		}

		/// <summary>
		/// No filter is passed. Set.Fetch receives only the adapter and false.
		/// </summary>
		public TempLiquiditaetsInfoSet GetList()
		{
			return TempLiquiditaetsInfoSet.Fetch(Adapter, false);
		}

		public TempLiquiditaetsInfoSet GetList(bool uncommittedSnapshot)
		{
			return TempLiquiditaetsInfoSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
