/*
 * Forwards instance calls to the static Create, Fetch and Delete of
 * TempPpsFaBelegeAGPositionenItem and to its Set.Fetch, supplying the Adapter inherited from
 * EntityFactory.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class TempPpsFaBelegeAGPositionenFactory : EntityFactory<TempPpsFaBelegeAGPositionenItem, TempPpsFaBelegeAGPositionenSet>
	{
		public TempPpsFaBelegeAGPositionenFactory(IEntityAdapter adapter) : base(adapter) {}
		
		/// <summary>
		/// connId, belAGPosID and mandant form the key in this order. The first two are int, so
		/// swapping them is not caught when compiling.
		/// </summary>
		public TempPpsFaBelegeAGPositionenItem Create(int connId, int belAGPosID, short mandant)
		{
			return TempPpsFaBelegeAGPositionenItem.Create(Adapter, connId, belAGPosID, mandant);
		}

		/// <summary>
		/// Equivalent to the overload below with uncommittedSnapshot false.
		/// </summary>
		public TempPpsFaBelegeAGPositionenItem GetItem(int connId, int belAGPosID, short mandant)
		{
			return TempPpsFaBelegeAGPositionenItem.Fetch(Adapter, connId, belAGPosID, mandant, false);
		}

		public TempPpsFaBelegeAGPositionenItem GetItem(int connId, int belAGPosID, short mandant, bool uncommittedSnapshot)
		{
			return TempPpsFaBelegeAGPositionenItem.Fetch(Adapter, connId, belAGPosID, mandant, uncommittedSnapshot);
		}

		public bool Delete(int connId, int belAGPosID, short mandant)
		{
			return TempPpsFaBelegeAGPositionenItem.Delete(Adapter, connId, belAGPosID, mandant);
		}

		/// <summary>
		/// Filters only by mandant, the last key part.
		/// </summary>
		public TempPpsFaBelegeAGPositionenSet GetList(short mandant)
		{
			return TempPpsFaBelegeAGPositionenSet.Fetch(Adapter, mandant, false);
		}

		public TempPpsFaBelegeAGPositionenSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempPpsFaBelegeAGPositionenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
