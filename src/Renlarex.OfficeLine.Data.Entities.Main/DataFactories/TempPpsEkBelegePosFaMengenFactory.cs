/*
 * Forwards instance calls to the static Create, Fetch and Delete of TempPpsEkBelegePosFaMengenItem
 * and to TempPpsEkBelegePosFaMengenSet.Fetch, adding the inherited Adapter.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class TempPpsEkBelegePosFaMengenFactory : EntityFactory<TempPpsEkBelegePosFaMengenItem, TempPpsEkBelegePosFaMengenSet>
	{
		public TempPpsEkBelegePosFaMengenFactory(IEntityAdapter adapter) : base(adapter) {}
		
		/// <summary>
		/// The key order is connID, mandant, artikelnummer, belPosIDFa. connID and belPosIDFa are
		/// both int, so exchanging them compiles.
		/// </summary>
		public TempPpsEkBelegePosFaMengenItem Create(int connID, short mandant, string artikelnummer, int belPosIDFa)
		{
			return TempPpsEkBelegePosFaMengenItem.Create(Adapter, connID, mandant, artikelnummer, belPosIDFa);
		}

		/// <summary>
		/// Matches the overload below with uncommittedSnapshot false.
		/// </summary>
		public TempPpsEkBelegePosFaMengenItem GetItem(int connID, short mandant, string artikelnummer, int belPosIDFa)
		{
			return TempPpsEkBelegePosFaMengenItem.Fetch(Adapter, connID, mandant, artikelnummer, belPosIDFa, false);
		}

		public TempPpsEkBelegePosFaMengenItem GetItem(int connID, short mandant, string artikelnummer, int belPosIDFa, bool uncommittedSnapshot)
		{
			return TempPpsEkBelegePosFaMengenItem.Fetch(Adapter, connID, mandant, artikelnummer, belPosIDFa, uncommittedSnapshot);
		}

		public bool Delete(int connID, short mandant, string artikelnummer, int belPosIDFa)
		{
			return TempPpsEkBelegePosFaMengenItem.Delete(Adapter, connID, mandant, artikelnummer, belPosIDFa);
		}

		/// <summary>
		/// mandant is both part of the key and the only list filter.
		/// </summary>
		public TempPpsEkBelegePosFaMengenSet GetList(short mandant)
		{
			return TempPpsEkBelegePosFaMengenSet.Fetch(Adapter, mandant, false);
		}

		public TempPpsEkBelegePosFaMengenSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempPpsEkBelegePosFaMengenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
