/*
 * Forwards instance calls to the static Create, Fetch and Delete of TempLiquiditaetsInfoKontenItem
 * and to TempLiquiditaetsInfoKontenSet.Fetch, prefixing the Adapter inherited from EntityFactory.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class TempLiquiditaetsInfoKontenFactory : EntityFactory<TempLiquiditaetsInfoKontenItem, TempLiquiditaetsInfoKontenSet>
	{
		public TempLiquiditaetsInfoKontenFactory(IEntityAdapter adapter) : base(adapter) {}
		
		/// <summary>
		/// connID, typ and schluessel form the key in this order, and Fetch and Delete take them in
		/// the same order.
		/// </summary>
		public TempLiquiditaetsInfoKontenItem Create(int connID, short typ, string schluessel)
		{
			return TempLiquiditaetsInfoKontenItem.Create(Adapter, connID, typ, schluessel);
		}

		/// <summary>
		/// Matches the overload below called with uncommittedSnapshot false.
		/// </summary>
		public TempLiquiditaetsInfoKontenItem GetItem(int connID, short typ, string schluessel)
		{
			return TempLiquiditaetsInfoKontenItem.Fetch(Adapter, connID, typ, schluessel, false);
		}

		public TempLiquiditaetsInfoKontenItem GetItem(int connID, short typ, string schluessel, bool uncommittedSnapshot)
		{
			return TempLiquiditaetsInfoKontenItem.Fetch(Adapter, connID, typ, schluessel, uncommittedSnapshot);
		}

		public bool Delete(int connID, short typ, string schluessel)
		{
			return TempLiquiditaetsInfoKontenItem.Delete(Adapter, connID, typ, schluessel);
		}

		/// <summary>
		/// Unfiltered: only the adapter and the snapshot flag reach Set.Fetch.
		/// </summary>
		public TempLiquiditaetsInfoKontenSet GetList()
		{
			return TempLiquiditaetsInfoKontenSet.Fetch(Adapter, false);
		}

		public TempLiquiditaetsInfoKontenSet GetList(bool uncommittedSnapshot)
		{
			return TempLiquiditaetsInfoKontenSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
