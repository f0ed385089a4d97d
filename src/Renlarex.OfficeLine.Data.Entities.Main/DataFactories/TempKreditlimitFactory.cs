/*
 * Turns the static Create, Fetch and Delete of TempKreditlimitItem and the Fetch of
 * TempKreditlimitSet into instance methods that pass along the inherited Adapter. The constructor
 * gives that adapter to EntityFactory.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class TempKreditlimitFactory : EntityFactory<TempKreditlimitItem, TempKreditlimitSet>
	{
		public TempKreditlimitFactory(IEntityAdapter adapter) : base(adapter) {}
		
		/// <summary>
		/// matchcode, kto, wKz, wKzKK and connID travel in this order to every item call. Because
		/// the first four share the string type, a caller that swaps two of them gets no compile
		/// error.
		/// </summary>
		public TempKreditlimitItem Create(string matchcode, string kto, string wKz, string wKzKK, int connID)
		{
			return TempKreditlimitItem.Create(Adapter, matchcode, kto, wKz, wKzKK, connID);
		}

		public TempKreditlimitItem GetItem(string matchcode, string kto, string wKz, string wKzKK, int connID)
		{
			return TempKreditlimitItem.Fetch(Adapter, matchcode, kto, wKz, wKzKK, connID, false);
		}

		public TempKreditlimitItem GetItem(string matchcode, string kto, string wKz, string wKzKK, int connID, bool uncommittedSnapshot)
		{
			return TempKreditlimitItem.Fetch(Adapter, matchcode, kto, wKz, wKzKK, connID, uncommittedSnapshot);
		}

		public bool Delete(string matchcode, string kto, string wKz, string wKzKK, int connID)
		{
			return TempKreditlimitItem.Delete(Adapter, matchcode, kto, wKz, wKzKK, connID);
		}

		/// <summary>
		/// mandant filters the list but is not part of the single-item key.
		/// </summary>
		public TempKreditlimitSet GetList(short mandant)
		{
			return TempKreditlimitSet.Fetch(Adapter, mandant, false);
		}

		public TempKreditlimitSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempKreditlimitSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
