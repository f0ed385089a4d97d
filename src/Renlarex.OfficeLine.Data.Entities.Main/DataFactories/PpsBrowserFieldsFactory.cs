/*
 * Delegates persistence of PpsBrowserFieldsItem rows to static members of the item and set
 * classes, using the Adapter from EntityFactory. Rows are keyed by the Int16 pair iD and iNDEX.
 */
using Renlarex.OfficeLine.Data;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class PpsBrowserFieldsFactory : EntityFactory<PpsBrowserFieldsItem, PpsBrowserFieldsSet>
    {
        public PpsBrowserFieldsFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// Both key parts are Int16, so the compiler does not catch swapped iD and iNDEX arguments.
        /// They are forwarded in this order.
        /// </summary>
        public PpsBrowserFieldsItem Create(Int16 iD, Int16 iNDEX)
        {
            return PpsBrowserFieldsItem.Create(Adapter, iD, iNDEX);
        }

        public PpsBrowserFieldsItem GetItem(Int16 iD, Int16 iNDEX)
        {
            return PpsBrowserFieldsItem.Fetch(Adapter, iD, iNDEX, false);
        }

        public PpsBrowserFieldsItem GetItem(Int16 iD, Int16 iNDEX, Boolean uncommittedSnapshot)
        {
            return PpsBrowserFieldsItem.Fetch(Adapter, iD, iNDEX, uncommittedSnapshot);
        }

        public Boolean Delete(Int16 iD, Int16 iNDEX)
        {
            return PpsBrowserFieldsItem.Delete(Adapter, iD, iNDEX);
        }

        /// <summary>
        /// No key value reaches the set's Fetch here, only the flag fixed at false.
        /// </summary>
        public PpsBrowserFieldsSet GetList()
        {
            return PpsBrowserFieldsSet.Fetch(Adapter, false);
        }

        public PpsBrowserFieldsSet GetList(Boolean uncommittedSnapshot)
        {
            return PpsBrowserFieldsSet.Fetch(Adapter, uncommittedSnapshot);
        }

        /// <summary>
        /// Restricts the list to one iD. There is no overload of this filter without the flag.
        /// </summary>
        public PpsBrowserFieldsSet GetList(Int16 iD, Boolean uncommittedSnapshot)
        {
            return PpsBrowserFieldsSet.Fetch(Adapter, iD, uncommittedSnapshot);
        }

    }
}
