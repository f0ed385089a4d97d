/*
 * Forwards instance calls to the static Create, Fetch and Delete of TempNakaErfassungItem and to
 * TempNakaErfassungSet.Fetch, adding the inherited Adapter.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class TempNakaErfassungFactory : EntityFactory<TempNakaErfassungItem, TempNakaErfassungSet>
	{
		public TempNakaErfassungFactory(IEntityAdapter adapter) : base(adapter) {}
		
		/// <summary>
		/// Unlike the item lookups, Create takes no key and passes only the adapter. GetItem and
		/// Delete address a row by iD alone.
		/// </summary>
		public TempNakaErfassungItem Create()
		{
			return TempNakaErfassungItem.Create(Adapter);
		}

		/// <summary>
		/// Same as the overload below with uncommittedSnapshot false.
		/// </summary>
		public TempNakaErfassungItem GetItem(int iD)
		{
			return TempNakaErfassungItem.Fetch(Adapter, iD, false);
		}

		public TempNakaErfassungItem GetItem(int iD, bool uncommittedSnapshot)
		{
			return TempNakaErfassungItem.Fetch(Adapter, iD, uncommittedSnapshot);
		}

		public bool Delete(int iD)
		{
			return TempNakaErfassungItem.Delete(Adapter, iD);
		}

		public TempNakaErfassungSet GetList()
		{
			return TempNakaErfassungSet.Fetch(Adapter, false);
		}

		public TempNakaErfassungSet GetList(bool uncommittedSnapshot)
		{
			return TempNakaErfassungSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
