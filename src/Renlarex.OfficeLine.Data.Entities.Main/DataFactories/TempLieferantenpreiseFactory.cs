/*
 * Forwards instance calls to the static Create, Fetch and Delete of TempLieferantenpreiseItem and
 * to TempLieferantenpreiseSet.Fetch, adding the Adapter inherited from EntityFactory.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class TempLieferantenpreiseFactory : EntityFactory<TempLieferantenpreiseItem, TempLieferantenpreiseSet>
	{
		public TempLieferantenpreiseFactory(IEntityAdapter adapter) : base(adapter) {}
		
		/// <summary>
		/// mandant is the last of the three key values here. It is also the only argument that
		/// GetList filters by.
		/// </summary>
		public TempLieferantenpreiseItem Create(string kto, int connID, short mandant)
		{
			return TempLieferantenpreiseItem.Create(Adapter, kto, connID, mandant);
		}

		/// <summary>
		/// Same as the overload below with uncommittedSnapshot false.
		/// </summary>
		public TempLieferantenpreiseItem GetItem(string kto, int connID, short mandant)
		{
			return TempLieferantenpreiseItem.Fetch(Adapter, kto, connID, mandant, false);
		}

		public TempLieferantenpreiseItem GetItem(string kto, int connID, short mandant, bool uncommittedSnapshot)
		{
			return TempLieferantenpreiseItem.Fetch(Adapter, kto, connID, mandant, uncommittedSnapshot);
		}

		public bool Delete(string kto, int connID, short mandant)
		{
			return TempLieferantenpreiseItem.Delete(Adapter, kto, connID, mandant);
		}

		public TempLieferantenpreiseSet GetList(short mandant)
		{
			return TempLieferantenpreiseSet.Fetch(Adapter, mandant, false);
		}

		public TempLieferantenpreiseSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempLieferantenpreiseSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
