/*
 * Provides create, single fetch, delete and mandant-wide list operations for PpsDispostapelItem
 * records identified by the string stapelkennung and mandant. Each operation forwards to static
 * item or set members with the base Adapter.
 */
using Renlarex.OfficeLine.Data;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class PpsDispostapelFactory : EntityFactory<PpsDispostapelItem, PpsDispostapelSet>
    {
        public PpsDispostapelFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        public PpsDispostapelItem Create(String stapelkennung, Int16 mandant)
        {
            return PpsDispostapelItem.Create(Adapter, stapelkennung, mandant);
        }

        /// <summary>
        /// Convenience overload that forwards false as uncommittedSnapshot.
        /// </summary>
        public PpsDispostapelItem GetItem(String stapelkennung, Int16 mandant)
        {
            return PpsDispostapelItem.Fetch(Adapter, stapelkennung, mandant, false);
        }

        public PpsDispostapelItem GetItem(String stapelkennung, Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsDispostapelItem.Fetch(Adapter, stapelkennung, mandant, uncommittedSnapshot);
        }

        public Boolean Delete(String stapelkennung, Int16 mandant)
        {
            return PpsDispostapelItem.Delete(Adapter, stapelkennung, mandant);
        }

        /// <summary>
        /// Only the mandant filters this list; stapelkennung plays no part in it.
        /// </summary>
        public PpsDispostapelSet GetList(Int16 mandant)
        {
            return PpsDispostapelSet.Fetch(Adapter, mandant, false);
        }

        public PpsDispostapelSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsDispostapelSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }

    }
}
