/*
 * Gives access to PpsFaBelegeBedarfVerursacherItem rows through the base Adapter, delegating each
 * operation to static item or set members. Each row is identified by a seven-part key: belID,
 * rueckmeldungID, batchID, verursachertyp, verursacherID, verursacherSubID and mandant. Every
 * item-level method forwards that key in one fixed order.
 */
using Renlarex.OfficeLine.Data;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class PpsFaBelegeBedarfVerursacherFactory : EntityFactory<PpsFaBelegeBedarfVerursacherItem, PpsFaBelegeBedarfVerursacherSet>
    {
        public PpsFaBelegeBedarfVerursacherFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// Five of the seven key parts are Int32, so a misordered argument still compiles. The
        /// order here must match the item's Create exactly.
        /// </summary>
        public PpsFaBelegeBedarfVerursacherItem Create(Int32 belID, Int32 rueckmeldungID, Int32 batchID, Int16 verursachertyp, Int32 verursacherID, Int32 verursacherSubID, Int16 mandant)
        {
            return PpsFaBelegeBedarfVerursacherItem.Create(Adapter, belID, rueckmeldungID, batchID, verursachertyp, verursacherID, verursacherSubID, mandant);
        }

        public PpsFaBelegeBedarfVerursacherItem GetItem(Int32 belID, Int32 rueckmeldungID, Int32 batchID, Int16 verursachertyp, Int32 verursacherID, Int32 verursacherSubID, Int16 mandant)
        {
            // Sends the full key with false as the flag; the next overload lets the caller choose
            // the flag.
            return PpsFaBelegeBedarfVerursacherItem.Fetch(Adapter, belID, rueckmeldungID, batchID, verursachertyp, verursacherID, verursacherSubID, mandant, false);
        }

        public PpsFaBelegeBedarfVerursacherItem GetItem(Int32 belID, Int32 rueckmeldungID, Int32 batchID, Int16 verursachertyp, Int32 verursacherID, Int32 verursacherSubID, Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsFaBelegeBedarfVerursacherItem.Fetch(Adapter, belID, rueckmeldungID, batchID, verursachertyp, verursacherID, verursacherSubID, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Deletion needs the complete key, and there is no overload that removes rows by a key
        /// prefix.
        /// </summary>
        public Boolean Delete(Int32 belID, Int32 rueckmeldungID, Int32 batchID, Int16 verursachertyp, Int32 verursacherID, Int32 verursacherSubID, Int16 mandant)
        {
            return PpsFaBelegeBedarfVerursacherItem.Delete(Adapter, belID, rueckmeldungID, batchID, verursachertyp, verursacherID, verursacherSubID, mandant);
        }

        /// <summary>
        /// Lists are filtered only by mandant; none of the other six key parts can narrow them
        /// here.
        /// </summary>
        public PpsFaBelegeBedarfVerursacherSet GetList(Int16 mandant)
        {
            return PpsFaBelegeBedarfVerursacherSet.Fetch(Adapter, mandant, false);
        }

        public PpsFaBelegeBedarfVerursacherSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsFaBelegeBedarfVerursacherSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }

    }
}
