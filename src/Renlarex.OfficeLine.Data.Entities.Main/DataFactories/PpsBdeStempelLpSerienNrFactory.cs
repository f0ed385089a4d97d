/*
 * Exposes create, fetch, delete and list operations for PpsBdeStempelLpSerienNrItem records. Each
 * call is forwarded to a static method on the item or set type, together with the Adapter held by
 * the EntityFactory base. A single record is addressed by the five-part key stempelId, artIndex,
 * platzId, serienNr and mandant, which every item-level method passes on in that order.
 */
using Renlarex.OfficeLine.Data;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class PpsBdeStempelLpSerienNrFactory : EntityFactory<PpsBdeStempelLpSerienNrItem, PpsBdeStempelLpSerienNrSet>
    {
        /// <summary>
        /// The adapter goes to the base constructor, which makes it available as Adapter to every
        /// method below.
        /// </summary>
        public PpsBdeStempelLpSerienNrFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        public PpsBdeStempelLpSerienNrItem Create(Int32 stempelId, Int16 artIndex, Int32 platzId, String serienNr, Int16 mandant)
        {
            return PpsBdeStempelLpSerienNrItem.Create(Adapter, stempelId, artIndex, platzId, serienNr, mandant);
        }

        public PpsBdeStempelLpSerienNrItem GetItem(Int32 stempelId, Int16 artIndex, Int32 platzId, String serienNr, Int16 mandant)
        {
            // This overload forwards false for uncommittedSnapshot, while the next one passes the
            // caller's value through unchanged.
            return PpsBdeStempelLpSerienNrItem.Fetch(Adapter, stempelId, artIndex, platzId, serienNr, mandant, false);
        }

        public PpsBdeStempelLpSerienNrItem GetItem(Int32 stempelId, Int16 artIndex, Int32 platzId, String serienNr, Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsBdeStempelLpSerienNrItem.Fetch(Adapter, stempelId, artIndex, platzId, serienNr, mandant, uncommittedSnapshot);
        }

        public Boolean Delete(Int32 stempelId, Int16 artIndex, Int32 platzId, String serienNr, Int16 mandant)
        {
            return PpsBdeStempelLpSerienNrItem.Delete(Adapter, stempelId, artIndex, platzId, serienNr, mandant);
        }

        public PpsBdeStempelLpSerienNrSet GetList(Int16 mandant)
        {
            return PpsBdeStempelLpSerienNrSet.Fetch(Adapter, mandant, false);
        }

        public PpsBdeStempelLpSerienNrSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsBdeStempelLpSerienNrSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Narrows the list to the key prefix stempelId, artIndex and platzId within a mandant.
        /// Unlike the mandant-only list, this filter has no overload without the flag, so callers
        /// must always supply it.
        /// </summary>
        public PpsBdeStempelLpSerienNrSet GetList(Int32 stempelId, Int16 artIndex, Int32 platzId, Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsBdeStempelLpSerienNrSet.Fetch(Adapter, stempelId, artIndex, platzId, mandant, uncommittedSnapshot);
        }

    }
}
