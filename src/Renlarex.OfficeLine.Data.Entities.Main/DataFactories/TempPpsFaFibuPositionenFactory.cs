/*
 * Forwards instance calls to the static Create, Fetch and Delete of TempPpsFaFibuPositionenItem
 * and to TempPpsFaFibuPositionenSet.Fetch, adding the Adapter inherited from EntityFactory.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class TempPpsFaFibuPositionenFactory : EntityFactory<TempPpsFaFibuPositionenItem, TempPpsFaFibuPositionenSet>
	{
		public TempPpsFaFibuPositionenFactory(IEntityAdapter adapter) : base(adapter) {}
		
		/// <summary>
		/// The key order is connID, rueckmeldungID, mandant for every item call. The first two are
		/// int, so reversing them compiles and addresses a different row.
		/// </summary>
		public TempPpsFaFibuPositionenItem Create(int connID, int rueckmeldungID, short mandant)
		{
			return TempPpsFaFibuPositionenItem.Create(Adapter, connID, rueckmeldungID, mandant);
		}

		/// <summary>
		/// Same as the overload below with uncommittedSnapshot false.
		/// </summary>
		public TempPpsFaFibuPositionenItem GetItem(int connID, int rueckmeldungID, short mandant)
		{
			return TempPpsFaFibuPositionenItem.Fetch(Adapter, connID, rueckmeldungID, mandant, false);
		}

		public TempPpsFaFibuPositionenItem GetItem(int connID, int rueckmeldungID, short mandant, bool uncommittedSnapshot)
		{
			return TempPpsFaFibuPositionenItem.Fetch(Adapter, connID, rueckmeldungID, mandant, uncommittedSnapshot);
		}

		public bool Delete(int connID, int rueckmeldungID, short mandant)
		{
			return TempPpsFaFibuPositionenItem.Delete(Adapter, connID, rueckmeldungID, mandant);
		}

		/// <summary>
		/// mandant is both a key part and the only list filter.
		/// </summary>
		public TempPpsFaFibuPositionenSet GetList(short mandant)
		{
			return TempPpsFaFibuPositionenSet.Fetch(Adapter, mandant, false);
		}

		public TempPpsFaFibuPositionenSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempPpsFaFibuPositionenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
