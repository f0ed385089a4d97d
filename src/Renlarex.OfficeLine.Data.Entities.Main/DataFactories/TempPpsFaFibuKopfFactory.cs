/*
 * Forwards instance calls to the static Create, Fetch and Delete of TempPpsFaFibuKopfItem and to
 * TempPpsFaFibuKopfSet.Fetch, prefixing the inherited Adapter.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class TempPpsFaFibuKopfFactory : EntityFactory<TempPpsFaFibuKopfItem, TempPpsFaFibuKopfSet>
	{
		public TempPpsFaFibuKopfFactory(IEntityAdapter adapter) : base(adapter) {}
		
		/// <summary>
		/// belIDFa comes first here and connID second, the reverse of several sibling factories.
		/// Both are int, so mixing them up compiles.
		/// </summary>
		public TempPpsFaFibuKopfItem Create(int belIDFa, int connID, short mandant)
		{
			return TempPpsFaFibuKopfItem.Create(Adapter, belIDFa, connID, mandant);
		}

		/// <summary>
		/// Equivalent to the overload below with uncommittedSnapshot false.
		/// </summary>
		public TempPpsFaFibuKopfItem GetItem(int belIDFa, int connID, short mandant)
		{
			return TempPpsFaFibuKopfItem.Fetch(Adapter, belIDFa, connID, mandant, false);
		}

		public TempPpsFaFibuKopfItem GetItem(int belIDFa, int connID, short mandant, bool uncommittedSnapshot)
		{
			return TempPpsFaFibuKopfItem.Fetch(Adapter, belIDFa, connID, mandant, uncommittedSnapshot);
		}

		public bool Delete(int belIDFa, int connID, short mandant)
		{
			return TempPpsFaFibuKopfItem.Delete(Adapter, belIDFa, connID, mandant);
		}

		/// <summary>
		/// The list is filtered by mandant only.
		/// </summary>
		public TempPpsFaFibuKopfSet GetList(short mandant)
		{
			return TempPpsFaFibuKopfSet.Fetch(Adapter, mandant, false);
		}

		public TempPpsFaFibuKopfSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempPpsFaFibuKopfSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
