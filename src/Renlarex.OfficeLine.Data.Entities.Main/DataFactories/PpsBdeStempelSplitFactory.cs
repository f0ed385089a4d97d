/*
 * Wraps the static Create, Fetch and Delete members of PpsBdeStempelSplitItem and the Fetch
 * members of PpsBdeStempelSplitSet. The inherited Adapter is injected, so callers only supply the
 * key stempelId, artIndex and mandant.
 */
using Renlarex.OfficeLine.Data;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class PpsBdeStempelSplitFactory : EntityFactory<PpsBdeStempelSplitItem, PpsBdeStempelSplitSet>
    {
        public PpsBdeStempelSplitFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        public PpsBdeStempelSplitItem Create(Int32 stempelId, Int16 artIndex, Int16 mandant)
        {
            return PpsBdeStempelSplitItem.Create(Adapter, stempelId, artIndex, mandant);
        }

        public PpsBdeStempelSplitItem GetItem(Int32 stempelId, Int16 artIndex, Int16 mandant)
        {
            // Defaults uncommittedSnapshot to false; use the next overload to choose it
            // explicitly.
            return PpsBdeStempelSplitItem.Fetch(Adapter, stempelId, artIndex, mandant, false);
        }

        public PpsBdeStempelSplitItem GetItem(Int32 stempelId, Int16 artIndex, Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsBdeStempelSplitItem.Fetch(Adapter, stempelId, artIndex, mandant, uncommittedSnapshot);
        }

        public Boolean Delete(Int32 stempelId, Int16 artIndex, Int16 mandant)
        {
            return PpsBdeStempelSplitItem.Delete(Adapter, stempelId, artIndex, mandant);
        }

        public PpsBdeStempelSplitSet GetList(Int16 mandant)
        {
            return PpsBdeStempelSplitSet.Fetch(Adapter, mandant, false);
        }

        public PpsBdeStempelSplitSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsBdeStempelSplitSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// artIndex is not part of this filter, so only stempelId and mandant reach the set's
        /// Fetch. There is no overload without the flag for this filter.
        /// </summary>
        public PpsBdeStempelSplitSet GetList(Int32 stempelId, Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsBdeStempelSplitSet.Fetch(Adapter, stempelId, mandant, uncommittedSnapshot);
        }

    }
}
