/*
 * Routes creation, retrieval, deletion and listing of PpsChangeHeaderItem records to static
 * methods on the item and set classes, together with the inherited Adapter. Records are keyed by
 * changeId and mandant.
 */
using Renlarex.OfficeLine.Data;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class PpsChangeHeaderFactory : EntityFactory<PpsChangeHeaderItem, PpsChangeHeaderSet>
    {
        public PpsChangeHeaderFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        public PpsChangeHeaderItem Create(Int32 changeId, Int16 mandant)
        {
            return PpsChangeHeaderItem.Create(Adapter, changeId, mandant);
        }

        public PpsChangeHeaderItem GetItem(Int32 changeId, Int16 mandant)
        {
            return PpsChangeHeaderItem.Fetch(Adapter, changeId, mandant, false);
        }

        public PpsChangeHeaderItem GetItem(Int32 changeId, Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsChangeHeaderItem.Fetch(Adapter, changeId, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Returns, unchanged, the Boolean that the item's static Delete reports.
        /// </summary>
        public Boolean Delete(Int32 changeId, Int16 mandant)
        {
            return PpsChangeHeaderItem.Delete(Adapter, changeId, mandant);
        }

        /// <summary>
        /// Lists by mandant only, with false as the flag; this factory has no overload that filters
        /// by changeId.
        /// </summary>
        public PpsChangeHeaderSet GetList(Int16 mandant)
        {
            return PpsChangeHeaderSet.Fetch(Adapter, mandant, false);
        }

        public PpsChangeHeaderSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsChangeHeaderSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }

    }
}
