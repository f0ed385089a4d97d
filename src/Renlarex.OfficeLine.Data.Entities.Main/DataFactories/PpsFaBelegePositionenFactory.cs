/*
 * Exposes PpsFaBelegePositionenItem rows through the base Adapter, forwarding each call to static
 * members of the item and set types. The key is belPosID, belID and mandant.
 */
using Renlarex.OfficeLine.Data;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class PpsFaBelegePositionenFactory : EntityFactory<PpsFaBelegePositionenItem, PpsFaBelegePositionenSet>
    {
        public PpsFaBelegePositionenFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// belPosID comes before belID here, the reverse of the order in
        /// PpsFaBelegePosProtokollFactory. Both are Int32, so the compiler does not catch the
        /// arguments swapped.
        /// </summary>
        public PpsFaBelegePositionenItem Create(Int32 belPosID, Int32 belID, Int16 mandant)
        {
            return PpsFaBelegePositionenItem.Create(Adapter, belPosID, belID, mandant);
        }

        public PpsFaBelegePositionenItem GetItem(Int32 belPosID, Int32 belID, Int16 mandant)
        {
            return PpsFaBelegePositionenItem.Fetch(Adapter, belPosID, belID, mandant, false);
        }

        public PpsFaBelegePositionenItem GetItem(Int32 belPosID, Int32 belID, Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsFaBelegePositionenItem.Fetch(Adapter, belPosID, belID, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Uses the same belPosID-then-belID order as Create and GetItem.
        /// </summary>
        public Boolean Delete(Int32 belPosID, Int32 belID, Int16 mandant)
        {
            return PpsFaBelegePositionenItem.Delete(Adapter, belPosID, belID, mandant);
        }

        /// <summary>
        /// No overload lists the positions of one belID; the only filter is the mandant.
        /// </summary>
        public PpsFaBelegePositionenSet GetList(Int16 mandant)
        {
            return PpsFaBelegePositionenSet.Fetch(Adapter, mandant, false);
        }

        public PpsFaBelegePositionenSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsFaBelegePositionenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }

    }
}
