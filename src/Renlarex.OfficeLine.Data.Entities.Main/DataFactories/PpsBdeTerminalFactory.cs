/*
 * Gives entity access to PpsBdeTerminalItem records keyed by a string terminalId plus mandant.
 * Every operation is delegated to static members of the item and set classes, with the inherited
 * Adapter passed first.
 */
using Renlarex.OfficeLine.Data;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class PpsBdeTerminalFactory : EntityFactory<PpsBdeTerminalItem, PpsBdeTerminalSet>
    {
        public PpsBdeTerminalFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// terminalId is handed on exactly as received; this method neither trims it nor checks it
        /// for null.
        /// </summary>
        public PpsBdeTerminalItem Create(String terminalId, Int16 mandant)
        {
            return PpsBdeTerminalItem.Create(Adapter, terminalId, mandant);
        }

        public PpsBdeTerminalItem GetItem(String terminalId, Int16 mandant)
        {
            return PpsBdeTerminalItem.Fetch(Adapter, terminalId, mandant, false);
        }

        public PpsBdeTerminalItem GetItem(String terminalId, Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsBdeTerminalItem.Fetch(Adapter, terminalId, mandant, uncommittedSnapshot);
        }

        public Boolean Delete(String terminalId, Int16 mandant)
        {
            return PpsBdeTerminalItem.Delete(Adapter, terminalId, mandant);
        }

        /// <summary>
        /// Lists the records for one mandant with uncommittedSnapshot fixed at false.
        /// </summary>
        public PpsBdeTerminalSet GetList(Int16 mandant)
        {
            return PpsBdeTerminalSet.Fetch(Adapter, mandant, false);
        }

        public PpsBdeTerminalSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsBdeTerminalSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }

    }
}
