/*
 * Forwards create, fetch, delete and list calls for PpsFaBelegeItem to static members of the item
 * and set types, supplying the base Adapter. Records are keyed by belID and mandant.
 */
using Renlarex.OfficeLine.Data;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class PpsFaBelegeFactory : EntityFactory<PpsFaBelegeItem, PpsFaBelegeSet>
    {
        public PpsFaBelegeFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        public PpsFaBelegeItem Create(Int32 belID, Int16 mandant)
        {
            return PpsFaBelegeItem.Create(Adapter, belID, mandant);
        }

        /// <summary>
        /// Defaults uncommittedSnapshot to false; pass it explicitly with the overload below.
        /// </summary>
        public PpsFaBelegeItem GetItem(Int32 belID, Int16 mandant)
        {
            return PpsFaBelegeItem.Fetch(Adapter, belID, mandant, false);
        }

        public PpsFaBelegeItem GetItem(Int32 belID, Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsFaBelegeItem.Fetch(Adapter, belID, mandant, uncommittedSnapshot);
        }

        public Boolean Delete(Int32 belID, Int16 mandant)
        {
            return PpsFaBelegeItem.Delete(Adapter, belID, mandant);
        }

        /// <summary>
        /// Lists by mandant only, with no belID filter in this factory.
        /// </summary>
        public PpsFaBelegeSet GetList(Int16 mandant)
        {
            return PpsFaBelegeSet.Fetch(Adapter, mandant, false);
        }

        public PpsFaBelegeSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsFaBelegeSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }

    }
}
