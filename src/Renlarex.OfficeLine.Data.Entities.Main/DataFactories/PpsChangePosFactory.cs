/*
 * Thin access layer for PpsChangePosItem rows keyed by changeId, changePosId and mandant. Each
 * method forwards to the matching static member of the item or set type, passing the Adapter from
 * the base factory.
 */
using Renlarex.OfficeLine.Data;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class PpsChangePosFactory : EntityFactory<PpsChangePosItem, PpsChangePosSet>
    {
        public PpsChangePosFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// changeId and changePosId are both Int32, so the compiler does not check their order.
        /// They must reach Create in exactly this sequence.
        /// </summary>
        public PpsChangePosItem Create(Int32 changeId, Int32 changePosId, Int16 mandant)
        {
            return PpsChangePosItem.Create(Adapter, changeId, changePosId, mandant);
        }

        public PpsChangePosItem GetItem(Int32 changeId, Int32 changePosId, Int16 mandant)
        {
            return PpsChangePosItem.Fetch(Adapter, changeId, changePosId, mandant, false);
        }

        public PpsChangePosItem GetItem(Int32 changeId, Int32 changePosId, Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsChangePosItem.Fetch(Adapter, changeId, changePosId, mandant, uncommittedSnapshot);
        }

        public Boolean Delete(Int32 changeId, Int32 changePosId, Int16 mandant)
        {
            return PpsChangePosItem.Delete(Adapter, changeId, changePosId, mandant);
        }

        public PpsChangePosSet GetList(Int16 mandant)
        {
            return PpsChangePosSet.Fetch(Adapter, mandant, false);
        }

        public PpsChangePosSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsChangePosSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Fetches the rows of one changeId within a mandant. The caller must supply
        /// uncommittedSnapshot, because this filter has no overload that defaults it.
        /// </summary>
        public PpsChangePosSet GetList(Int32 changeId, Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsChangePosSet.Fetch(Adapter, changeId, mandant, uncommittedSnapshot);
        }

    }
}
