/*
 * Forwards instance calls to the static Create, Fetch and Delete of TempPpsFaBelegeStrukturItem
 * and to TempPpsFaBelegeStrukturSet.Fetch, inserting the inherited Adapter.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class TempPpsFaBelegeStrukturFactory : EntityFactory<TempPpsFaBelegeStrukturItem, TempPpsFaBelegeStrukturSet>
	{
		public TempPpsFaBelegeStrukturFactory(IEntityAdapter adapter) : base(adapter) {}
		
		/// <summary>
		/// The key order is connID, mandant, belID, belPosID. connID, belID and belPosID are int,
		/// so any swap among them compiles but targets another row.
		/// </summary>
		public TempPpsFaBelegeStrukturItem Create(int connID, short mandant, int belID, int belPosID)
		{
			return TempPpsFaBelegeStrukturItem.Create(Adapter, connID, mandant, belID, belPosID);
		}

		/// <summary>
		/// Same as the overload below with uncommittedSnapshot false.
		/// </summary>
		public TempPpsFaBelegeStrukturItem GetItem(int connID, short mandant, int belID, int belPosID)
		{
			return TempPpsFaBelegeStrukturItem.Fetch(Adapter, connID, mandant, belID, belPosID, false);
		}

		public TempPpsFaBelegeStrukturItem GetItem(int connID, short mandant, int belID, int belPosID, bool uncommittedSnapshot)
		{
			return TempPpsFaBelegeStrukturItem.Fetch(Adapter, connID, mandant, belID, belPosID, uncommittedSnapshot);
		}

		public bool Delete(int connID, short mandant, int belID, int belPosID)
		{
			return TempPpsFaBelegeStrukturItem.Delete(Adapter, connID, mandant, belID, belPosID);
		}

		/// <summary>
		/// mandant is the sole list filter.
		/// </summary>
		public TempPpsFaBelegeStrukturSet GetList(short mandant)
		{
			return TempPpsFaBelegeStrukturSet.Fetch(Adapter, mandant, false);
		}

		public TempPpsFaBelegeStrukturSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempPpsFaBelegeStrukturSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
