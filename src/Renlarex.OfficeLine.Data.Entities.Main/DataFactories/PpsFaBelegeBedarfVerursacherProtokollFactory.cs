/*
 * Handles PpsFaBelegeBedarfVerursacherProtokollItem records, forwarding each call to static
 * methods on the item and set types with the inherited Adapter. The key repeats the seven parts
 * used for PpsFaBelegeBedarfVerursacherItem and inserts aenderungsIndex before mandant, making
 * eight parts. Every item-level method forwards them in that order.
 */
using Renlarex.OfficeLine.Data;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class PpsFaBelegeBedarfVerursacherProtokollFactory : EntityFactory<PpsFaBelegeBedarfVerursacherProtokollItem, PpsFaBelegeBedarfVerursacherProtokollSet>
    {
        public PpsFaBelegeBedarfVerursacherProtokollFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// aenderungsIndex and mandant are both Int16 and sit next to each other, so the compiler
        /// does not detect them swapped. The six leading ids are exposed to the same risk among the
        /// Int32 values.
        /// </summary>
        public PpsFaBelegeBedarfVerursacherProtokollItem Create(Int32 belID, Int32 rueckmeldungID, Int32 batchID, Int16 verursachertyp, Int32 verursacherID, Int32 verursacherSubID, Int16 aenderungsIndex, Int16 mandant)
        {
            return PpsFaBelegeBedarfVerursacherProtokollItem.Create(Adapter, belID, rueckmeldungID, batchID, verursachertyp, verursacherID, verursacherSubID, aenderungsIndex, mandant);
        }

        public PpsFaBelegeBedarfVerursacherProtokollItem GetItem(Int32 belID, Int32 rueckmeldungID, Int32 batchID, Int16 verursachertyp, Int32 verursacherID, Int32 verursacherSubID, Int16 aenderungsIndex, Int16 mandant)
        {
            // Forwards the eight-part key with false for uncommittedSnapshot.
            return PpsFaBelegeBedarfVerursacherProtokollItem.Fetch(Adapter, belID, rueckmeldungID, batchID, verursachertyp, verursacherID, verursacherSubID, aenderungsIndex, mandant, false);
        }

        public PpsFaBelegeBedarfVerursacherProtokollItem GetItem(Int32 belID, Int32 rueckmeldungID, Int32 batchID, Int16 verursachertyp, Int32 verursacherID, Int32 verursacherSubID, Int16 aenderungsIndex, Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsFaBelegeBedarfVerursacherProtokollItem.Fetch(Adapter, belID, rueckmeldungID, batchID, verursachertyp, verursacherID, verursacherSubID, aenderungsIndex, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Removes one record identified by all eight key parts and returns the item's Boolean
        /// result as is.
        /// </summary>
        public Boolean Delete(Int32 belID, Int32 rueckmeldungID, Int32 batchID, Int16 verursachertyp, Int32 verursacherID, Int32 verursacherSubID, Int16 aenderungsIndex, Int16 mandant)
        {
            return PpsFaBelegeBedarfVerursacherProtokollItem.Delete(Adapter, belID, rueckmeldungID, batchID, verursachertyp, verursacherID, verursacherSubID, aenderungsIndex, mandant);
        }

        /// <summary>
        /// Only the mandant narrows this list; no overload selects the entries of one key or one
        /// aenderungsIndex.
        /// </summary>
        public PpsFaBelegeBedarfVerursacherProtokollSet GetList(Int16 mandant)
        {
            return PpsFaBelegeBedarfVerursacherProtokollSet.Fetch(Adapter, mandant, false);
        }

        public PpsFaBelegeBedarfVerursacherProtokollSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsFaBelegeBedarfVerursacherProtokollSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }

    }
}
