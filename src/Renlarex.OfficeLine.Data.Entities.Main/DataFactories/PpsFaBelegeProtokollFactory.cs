/*
 * Routes create, fetch, delete and list calls for PpsFaBelegeProtokollItem to static members of
 * the item and set classes, with the Adapter from EntityFactory. Records are keyed by belID,
 * aenderungsIndex and mandant.
 */
using Renlarex.OfficeLine.Data;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class PpsFaBelegeProtokollFactory : EntityFactory<PpsFaBelegeProtokollItem, PpsFaBelegeProtokollSet>
    {
        public PpsFaBelegeProtokollFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// aenderungsIndex and mandant are both Int16, so their order is not enforced by type. They
        /// are forwarded in the order shown.
        /// </summary>
        public PpsFaBelegeProtokollItem Create(Int32 belID, Int16 aenderungsIndex, Int16 mandant)
        {
            return PpsFaBelegeProtokollItem.Create(Adapter, belID, aenderungsIndex, mandant);
        }

        public PpsFaBelegeProtokollItem GetItem(Int32 belID, Int16 aenderungsIndex, Int16 mandant)
        {
            return PpsFaBelegeProtokollItem.Fetch(Adapter, belID, aenderungsIndex, mandant, false);
        }

        public PpsFaBelegeProtokollItem GetItem(Int32 belID, Int16 aenderungsIndex, Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsFaBelegeProtokollItem.Fetch(Adapter, belID, aenderungsIndex, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Needs the exact aenderungsIndex. The Boolean returned is the one from the item's Delete.
        /// </summary>
        public Boolean Delete(Int32 belID, Int16 aenderungsIndex, Int16 mandant)
        {
            return PpsFaBelegeProtokollItem.Delete(Adapter, belID, aenderungsIndex, mandant);
        }

        /// <summary>
        /// Covers the whole mandant; there is no per-belID list here.
        /// </summary>
        public PpsFaBelegeProtokollSet GetList(Int16 mandant)
        {
            return PpsFaBelegeProtokollSet.Fetch(Adapter, mandant, false);
        }

        public PpsFaBelegeProtokollSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsFaBelegeProtokollSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }

    }
}
