/*
 * Forwards persistence calls for PpsFaBelegeAGPositionenItem, keyed by belAGPosID and mandant, to
 * static members of the item and set classes. The Adapter inherited from EntityFactory is supplied
 * with each call.
 */
using Renlarex.OfficeLine.Data;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class PpsFaBelegeAGPositionenFactory : EntityFactory<PpsFaBelegeAGPositionenItem, PpsFaBelegeAGPositionenSet>
    {
        public PpsFaBelegeAGPositionenFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// Only belAGPosID and mandant form the key. No belID is passed, so the item is not
        /// addressed through a parent record here.
        /// </summary>
        public PpsFaBelegeAGPositionenItem Create(Int32 belAGPosID, Int16 mandant)
        {
            return PpsFaBelegeAGPositionenItem.Create(Adapter, belAGPosID, mandant);
        }

        public PpsFaBelegeAGPositionenItem GetItem(Int32 belAGPosID, Int16 mandant)
        {
            return PpsFaBelegeAGPositionenItem.Fetch(Adapter, belAGPosID, mandant, false);
        }

        public PpsFaBelegeAGPositionenItem GetItem(Int32 belAGPosID, Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsFaBelegeAGPositionenItem.Fetch(Adapter, belAGPosID, mandant, uncommittedSnapshot);
        }

        public Boolean Delete(Int32 belAGPosID, Int16 mandant)
        {
            return PpsFaBelegeAGPositionenItem.Delete(Adapter, belAGPosID, mandant);
        }

        /// <summary>
        /// There is no overload that narrows this list below mandant level.
        /// </summary>
        public PpsFaBelegeAGPositionenSet GetList(Int16 mandant)
        {
            return PpsFaBelegeAGPositionenSet.Fetch(Adapter, mandant, false);
        }

        public PpsFaBelegeAGPositionenSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsFaBelegeAGPositionenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }

    }
}
