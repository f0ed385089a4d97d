/*
 * Forwards PpsDispostapelPositionenItem persistence calls to static members of the item and set
 * classes, supplying the Adapter held by the EntityFactory base. Rows are keyed by the Int32 iD
 * and mandant.
 */
using Renlarex.OfficeLine.Data;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class PpsDispostapelPositionenFactory : EntityFactory<PpsDispostapelPositionenItem, PpsDispostapelPositionenSet>
    {
        public PpsDispostapelPositionenFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// The key carries no stapelkennung, so a row is addressed only by iD within a mandant.
        /// </summary>
        public PpsDispostapelPositionenItem Create(Int32 iD, Int16 mandant)
        {
            return PpsDispostapelPositionenItem.Create(Adapter, iD, mandant);
        }

        public PpsDispostapelPositionenItem GetItem(Int32 iD, Int16 mandant)
        {
            return PpsDispostapelPositionenItem.Fetch(Adapter, iD, mandant, false);
        }

        public PpsDispostapelPositionenItem GetItem(Int32 iD, Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsDispostapelPositionenItem.Fetch(Adapter, iD, mandant, uncommittedSnapshot);
        }

        public Boolean Delete(Int32 iD, Int16 mandant)
        {
            return PpsDispostapelPositionenItem.Delete(Adapter, iD, mandant);
        }

        /// <summary>
        /// Returns the list for the whole mandant; no overload here narrows it to a single
        /// stapelkennung.
        /// </summary>
        public PpsDispostapelPositionenSet GetList(Int16 mandant)
        {
            return PpsDispostapelPositionenSet.Fetch(Adapter, mandant, false);
        }

        public PpsDispostapelPositionenSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsDispostapelPositionenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }

    }
}
