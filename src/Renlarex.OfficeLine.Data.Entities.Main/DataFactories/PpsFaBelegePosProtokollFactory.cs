/*
 * Delegates operations on PpsFaBelegePosProtokollItem to static item and set members with the
 * inherited Adapter. Records are keyed by belID, belPosID, aenderungsIndex and mandant.
 */
using Renlarex.OfficeLine.Data;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class PpsFaBelegePosProtokollFactory : EntityFactory<PpsFaBelegePosProtokollItem, PpsFaBelegePosProtokollSet>
    {
        public PpsFaBelegePosProtokollFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// belID and belPosID are both Int32, as are aenderungsIndex and mandant both Int16, so the
        /// compiler does not notice a swap within either pair. The order shown is what reaches
        /// Create.
        /// </summary>
        public PpsFaBelegePosProtokollItem Create(Int32 belID, Int32 belPosID, Int16 aenderungsIndex, Int16 mandant)
        {
            return PpsFaBelegePosProtokollItem.Create(Adapter, belID, belPosID, aenderungsIndex, mandant);
        }

        public PpsFaBelegePosProtokollItem GetItem(Int32 belID, Int32 belPosID, Int16 aenderungsIndex, Int16 mandant)
        {
            return PpsFaBelegePosProtokollItem.Fetch(Adapter, belID, belPosID, aenderungsIndex, mandant, false);
        }

        public PpsFaBelegePosProtokollItem GetItem(Int32 belID, Int32 belPosID, Int16 aenderungsIndex, Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsFaBelegePosProtokollItem.Fetch(Adapter, belID, belPosID, aenderungsIndex, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Requires all four key parts; there is no way here to delete every aenderungsIndex of a
        /// position at once.
        /// </summary>
        public Boolean Delete(Int32 belID, Int32 belPosID, Int16 aenderungsIndex, Int16 mandant)
        {
            return PpsFaBelegePosProtokollItem.Delete(Adapter, belID, belPosID, aenderungsIndex, mandant);
        }

        /// <summary>
        /// No overload filters by belID or belPosID; only the mandant narrows the list.
        /// </summary>
        public PpsFaBelegePosProtokollSet GetList(Int16 mandant)
        {
            return PpsFaBelegePosProtokollSet.Fetch(Adapter, mandant, false);
        }

        public PpsFaBelegePosProtokollSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsFaBelegePosProtokollSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }

    }
}
