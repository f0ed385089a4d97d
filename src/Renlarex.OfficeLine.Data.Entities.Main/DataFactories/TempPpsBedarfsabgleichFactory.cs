/*
 * Forwards instance calls to the static Create, Fetch and Delete of TempPpsBedarfsabgleichItem and
 * to TempPpsBedarfsabgleichSet.Fetch, adding the inherited Adapter.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class TempPpsBedarfsabgleichFactory : EntityFactory<TempPpsBedarfsabgleichItem, TempPpsBedarfsabgleichSet>
	{
		public TempPpsBedarfsabgleichFactory(IEntityAdapter adapter) : base(adapter) {}
		
		/// <summary>
		/// connID and verursacherPosID are both int and form the key in this order. Reversing them
		/// compiles but addresses a different row.
		/// </summary>
		public TempPpsBedarfsabgleichItem Create(int connID, int verursacherPosID)
		{
			return TempPpsBedarfsabgleichItem.Create(Adapter, connID, verursacherPosID);
		}

		public TempPpsBedarfsabgleichItem GetItem(int connID, int verursacherPosID)
		{
			return TempPpsBedarfsabgleichItem.Fetch(Adapter, connID, verursacherPosID, false);
		}

		public TempPpsBedarfsabgleichItem GetItem(int connID, int verursacherPosID, bool uncommittedSnapshot)
		{
			return TempPpsBedarfsabgleichItem.Fetch(Adapter, connID, verursacherPosID, uncommittedSnapshot);
		}

		public bool Delete(int connID, int verursacherPosID)
		{
			return TempPpsBedarfsabgleichItem.Delete(Adapter, connID, verursacherPosID);
		}

		/// <summary>
		/// Unfiltered list; only the adapter and false reach Set.Fetch.
		/// </summary>
		public TempPpsBedarfsabgleichSet GetList()
		{
			return TempPpsBedarfsabgleichSet.Fetch(Adapter, false);
		}

		public TempPpsBedarfsabgleichSet GetList(bool uncommittedSnapshot)
		{
			return TempPpsBedarfsabgleichSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
