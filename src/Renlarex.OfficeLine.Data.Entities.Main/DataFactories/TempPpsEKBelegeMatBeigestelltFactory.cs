/*
 * Forwards instance calls to the static Create, Fetch and Delete of
 * TempPpsEKBelegeMatBeigestelltItem and to its Set.Fetch, passing the Adapter inherited from
 * EntityFactory as the first argument.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class TempPpsEKBelegeMatBeigestelltFactory : EntityFactory<TempPpsEKBelegeMatBeigestelltItem, TempPpsEKBelegeMatBeigestelltSet>
	{
		public TempPpsEKBelegeMatBeigestelltFactory(IEntityAdapter adapter) : base(adapter) {}
		
		/// <summary>
		/// The key has ten parts, forwarded in exactly the order shown, which Fetch and Delete
		/// repeat. connID and the seven Bel and Pos IDs are all int. Passing belPosIDFa where
		/// belIDFa belongs, or mixing up the Verursacher pair, compiles without error and addresses
		/// a different row.
		/// </summary>
		public TempPpsEKBelegeMatBeigestelltItem Create(int connID, short mandant, int belID, int belPosID, int vorPosID, int belIDFa, int belPosIDFa, int belIDFaVerursacher, int belPosIDFaVerursacher, string artikelnummer)
		{
			return TempPpsEKBelegeMatBeigestelltItem.Create(Adapter, connID, mandant, belID, belPosID, vorPosID, belIDFa, belPosIDFa, belIDFaVerursacher, belPosIDFaVerursacher, artikelnummer);
		}

		/// <summary>
		/// Same as the overload below with uncommittedSnapshot false.
		/// </summary>
		public TempPpsEKBelegeMatBeigestelltItem GetItem(int connID, short mandant, int belID, int belPosID, int vorPosID, int belIDFa, int belPosIDFa, int belIDFaVerursacher, int belPosIDFaVerursacher, string artikelnummer)
		{
			return TempPpsEKBelegeMatBeigestelltItem.Fetch(Adapter, connID, mandant, belID, belPosID, vorPosID, belIDFa, belPosIDFa, belIDFaVerursacher, belPosIDFaVerursacher, artikelnummer, false);
		}

		public TempPpsEKBelegeMatBeigestelltItem GetItem(int connID, short mandant, int belID, int belPosID, int vorPosID, int belIDFa, int belPosIDFa, int belIDFaVerursacher, int belPosIDFaVerursacher, string artikelnummer, bool uncommittedSnapshot)
		{
			return TempPpsEKBelegeMatBeigestelltItem.Fetch(Adapter, connID, mandant, belID, belPosID, vorPosID, belIDFa, belPosIDFa, belIDFaVerursacher, belPosIDFaVerursacher, artikelnummer, uncommittedSnapshot);
		}

		/// <summary>
		/// Takes the same ten values in the same order as Create and GetItem, and returns the bool
		/// from Item.Delete unchanged.
		/// </summary>
		public bool Delete(int connID, short mandant, int belID, int belPosID, int vorPosID, int belIDFa, int belPosIDFa, int belIDFaVerursacher, int belPosIDFaVerursacher, string artikelnummer)
		{
			return TempPpsEKBelegeMatBeigestelltItem.Delete(Adapter, connID, mandant, belID, belPosID, vorPosID, belIDFa, belPosIDFa, belIDFaVerursacher, belPosIDFaVerursacher, artikelnummer);
		}

		/// <summary>
		/// The list is filtered by mandant alone, one of the ten key parts.
		/// </summary>
		public TempPpsEKBelegeMatBeigestelltSet GetList(short mandant)
		{
			return TempPpsEKBelegeMatBeigestelltSet.Fetch(Adapter, mandant, false);
		}

		public TempPpsEKBelegeMatBeigestelltSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempPpsEKBelegeMatBeigestelltSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
