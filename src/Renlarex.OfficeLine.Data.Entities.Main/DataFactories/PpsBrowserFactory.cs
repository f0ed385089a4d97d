/*
 * Forwards create, fetch, delete and list calls for PpsBrowserItem to the item and set types,
 * passing the base Adapter. Unlike the mandant-keyed factories, the key here is only the Int16 iD.
 */
using Renlarex.OfficeLine.Data;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class PpsBrowserFactory : EntityFactory<PpsBrowserItem, PpsBrowserSet>
    {
        public PpsBrowserFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        public PpsBrowserItem Create(Int16 iD)
        {
            return PpsBrowserItem.Create(Adapter, iD);
        }

        public PpsBrowserItem GetItem(Int16 iD)
        {
            return PpsBrowserItem.Fetch(Adapter, iD, false);
        }

        public PpsBrowserItem GetItem(Int16 iD, Boolean uncommittedSnapshot)
        {
            return PpsBrowserItem.Fetch(Adapter, iD, uncommittedSnapshot);
        }

        public Boolean Delete(Int16 iD)
        {
            return PpsBrowserItem.Delete(Adapter, iD);
        }

        /// <summary>
        /// No mandant is taken, so the set's Fetch receives only the adapter and false.
        /// </summary>
        public PpsBrowserSet GetList()
        {
            return PpsBrowserSet.Fetch(Adapter, false);
        }

        public PpsBrowserSet GetList(Boolean uncommittedSnapshot)
        {
            return PpsBrowserSet.Fetch(Adapter, uncommittedSnapshot);
        }

    }
}
