/*
 * Wraps the static Create, Fetch and Delete of TempKreditlimit1Item and the Fetch of
 * TempKreditlimit1Set as instance calls, passing the inherited Adapter first; the constructor
 * hands that adapter to EntityFactory.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class TempKreditlimit1Factory : EntityFactory<TempKreditlimit1Item, TempKreditlimit1Set>
	{
		public TempKreditlimit1Factory(IEntityAdapter adapter) : base(adapter) {}
		
		/// <summary>
		/// The five key values reach Create, Fetch and Delete in one fixed order. Four of them are
		/// strings, so swapping matchcode and kto would still compile and silently address another
		/// row.
		/// </summary>
		public TempKreditlimit1Item Create(string matchcode, string kto, string wKz, string wKzKK, int connID)
		{
			return TempKreditlimit1Item.Create(Adapter, matchcode, kto, wKz, wKzKK, connID);
		}

		/// <summary>
		/// Behaves like the overload below with uncommittedSnapshot set to false.
		/// </summary>
		public TempKreditlimit1Item GetItem(string matchcode, string kto, string wKz, string wKzKK, int connID)
		{
			return TempKreditlimit1Item.Fetch(Adapter, matchcode, kto, wKz, wKzKK, connID, false);
		}

		public TempKreditlimit1Item GetItem(string matchcode, string kto, string wKz, string wKzKK, int connID, bool uncommittedSnapshot)
		{
			return TempKreditlimit1Item.Fetch(Adapter, matchcode, kto, wKz, wKzKK, connID, uncommittedSnapshot);
		}

		public bool Delete(string matchcode, string kto, string wKz, string wKzKK, int connID)
		{
			return TempKreditlimit1Item.Delete(Adapter, matchcode, kto, wKz, wKzKK, connID);
		}

		/// <summary>
		/// The list is filtered only by mandant, which is not one of the five values that address a
		/// single item.
		/// </summary>
		public TempKreditlimit1Set GetList(short mandant)
		{
			return TempKreditlimit1Set.Fetch(Adapter, mandant, false);
		}

		public TempKreditlimit1Set GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempKreditlimit1Set.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
