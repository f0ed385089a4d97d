/*
 * Forwards instance calls to the static Create, Fetch and Delete of TempPpsBdeFaBelegeItem and to
 * TempPpsBdeFaBelegeSet.Fetch, supplying the Adapter inherited from EntityFactory.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class TempPpsBdeFaBelegeFactory : EntityFactory<TempPpsBdeFaBelegeItem, TempPpsBdeFaBelegeSet>
	{
		public TempPpsBdeFaBelegeFactory(IEntityAdapter adapter) : base(adapter) {}
		
		/// <summary>
		/// The key is belId, belPosId, belAgPosId, mandant and connId, in that order for each item
		/// call. Four of them are int, so swapping belPosId and belAgPosId would compile and target
		/// another row.
		/// </summary>
		public TempPpsBdeFaBelegeItem Create(int belId, int belPosId, int belAgPosId, short mandant, int connId)
		{
			return TempPpsBdeFaBelegeItem.Create(Adapter, belId, belPosId, belAgPosId, mandant, connId);
		}

		public TempPpsBdeFaBelegeItem GetItem(int belId, int belPosId, int belAgPosId, short mandant, int connId)
		{
			return TempPpsBdeFaBelegeItem.Fetch(Adapter, belId, belPosId, belAgPosId, mandant, connId, false);
		}

		public TempPpsBdeFaBelegeItem GetItem(int belId, int belPosId, int belAgPosId, short mandant, int connId, bool uncommittedSnapshot)
		{
			return TempPpsBdeFaBelegeItem.Fetch(Adapter, belId, belPosId, belAgPosId, mandant, connId, uncommittedSnapshot);
		}

		public bool Delete(int belId, int belPosId, int belAgPosId, short mandant, int connId)
		{
			return TempPpsBdeFaBelegeItem.Delete(Adapter, belId, belPosId, belAgPosId, mandant, connId);
		}

		/// <summary>
		/// mandant is both a key part and the only list filter.
		/// </summary>
		public TempPpsBdeFaBelegeSet GetList(short mandant)
		{
			return TempPpsBdeFaBelegeSet.Fetch(Adapter, mandant, false);
		}

		public TempPpsBdeFaBelegeSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempPpsBdeFaBelegeSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
