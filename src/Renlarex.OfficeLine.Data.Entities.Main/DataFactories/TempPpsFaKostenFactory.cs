/*
 * Forwards instance calls to the static Create, Fetch and Delete of TempPpsFaKostenItem and to
 * TempPpsFaKostenSet.Fetch, adding the inherited Adapter.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class TempPpsFaKostenFactory : EntityFactory<TempPpsFaKostenItem, TempPpsFaKostenSet>
	{
		public TempPpsFaKostenFactory(IEntityAdapter adapter) : base(adapter) {}
		
		/// <summary>
		/// The key is connID, mandant, typ and iD, in that order. connID and iD are both int, so
		/// swapping them still compiles.
		/// </summary>
		public TempPpsFaKostenItem Create(int connID, short mandant, string typ, int iD)
		{
			return TempPpsFaKostenItem.Create(Adapter, connID, mandant, typ, iD);
		}

		/// <summary>
		/// Equivalent to the overload below with uncommittedSnapshot false.
		/// </summary>
		public TempPpsFaKostenItem GetItem(int connID, short mandant, string typ, int iD)
		{
			return TempPpsFaKostenItem.Fetch(Adapter, connID, mandant, typ, iD, false);
		}

		public TempPpsFaKostenItem GetItem(int connID, short mandant, string typ, int iD, bool uncommittedSnapshot)
		{
			return TempPpsFaKostenItem.Fetch(Adapter, connID, mandant, typ, iD, uncommittedSnapshot);
		}

		public bool Delete(int connID, short mandant, string typ, int iD)
		{
			return TempPpsFaKostenItem.Delete(Adapter, connID, mandant, typ, iD);
		}

		/// <summary>
		/// Filters by mandant alone.
		/// </summary>
		public TempPpsFaKostenSet GetList(short mandant)
		{
			return TempPpsFaKostenSet.Fetch(Adapter, mandant, false);
		}

		public TempPpsFaKostenSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempPpsFaKostenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
