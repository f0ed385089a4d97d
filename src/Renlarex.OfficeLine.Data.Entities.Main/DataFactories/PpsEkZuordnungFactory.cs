/*
 * Exposes PpsEkZuordnungItem records, keyed by vorPosID, belPosIDFa and mandant, through the base
 * Adapter. Each operation forwards to a static member of the item or set type.
 */
using Renlarex.OfficeLine.Data;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class PpsEkZuordnungFactory : EntityFactory<PpsEkZuordnungItem, PpsEkZuordnungSet>
    {
        public PpsEkZuordnungFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// vorPosID and belPosIDFa are both Int32, so the compiler does not catch a swapped pair.
        /// They are forwarded in the order declared here.
        /// </summary>
        public PpsEkZuordnungItem Create(Int32 vorPosID, Int32 belPosIDFa, Int16 mandant)
        {
            return PpsEkZuordnungItem.Create(Adapter, vorPosID, belPosIDFa, mandant);
        }

        public PpsEkZuordnungItem GetItem(Int32 vorPosID, Int32 belPosIDFa, Int16 mandant)
        {
            return PpsEkZuordnungItem.Fetch(Adapter, vorPosID, belPosIDFa, mandant, false);
        }

        public PpsEkZuordnungItem GetItem(Int32 vorPosID, Int32 belPosIDFa, Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsEkZuordnungItem.Fetch(Adapter, vorPosID, belPosIDFa, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Takes the same three-part key as Create and GetItem, in the same order.
        /// </summary>
        public Boolean Delete(Int32 vorPosID, Int32 belPosIDFa, Int16 mandant)
        {
            return PpsEkZuordnungItem.Delete(Adapter, vorPosID, belPosIDFa, mandant);
        }

        /// <summary>
        /// This factory has no list filtered by either position id, only by mandant.
        /// </summary>
        public PpsEkZuordnungSet GetList(Int16 mandant)
        {
            return PpsEkZuordnungSet.Fetch(Adapter, mandant, false);
        }

        public PpsEkZuordnungSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsEkZuordnungSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }

    }
}
