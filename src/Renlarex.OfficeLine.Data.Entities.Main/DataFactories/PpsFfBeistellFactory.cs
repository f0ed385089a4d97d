/*
 * Gives create, fetch, delete and list access to PpsFfBeistellItem records keyed by belId and
 * mandant. Each operation is delegated to static item or set members, with the base Adapter
 * supplied.
 */
using Renlarex.OfficeLine.Data;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class PpsFfBeistellFactory : EntityFactory<PpsFfBeistellItem, PpsFfBeistellSet>
    {
        public PpsFfBeistellFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        public PpsFfBeistellItem Create(Int32 belId, Int16 mandant)
        {
            return PpsFfBeistellItem.Create(Adapter, belId, mandant);
        }

        /// <summary>
        /// Forwards the key with false as the flag; the next overload passes the caller's choice.
        /// </summary>
        public PpsFfBeistellItem GetItem(Int32 belId, Int16 mandant)
        {
            return PpsFfBeistellItem.Fetch(Adapter, belId, mandant, false);
        }

        public PpsFfBeistellItem GetItem(Int32 belId, Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsFfBeistellItem.Fetch(Adapter, belId, mandant, uncommittedSnapshot);
        }

        public Boolean Delete(Int32 belId, Int16 mandant)
        {
            return PpsFfBeistellItem.Delete(Adapter, belId, mandant);
        }

        /// <summary>
        /// Only the mandant filters this list; no overload narrows it to one belId.
        /// </summary>
        public PpsFfBeistellSet GetList(Int16 mandant)
        {
            return PpsFfBeistellSet.Fetch(Adapter, mandant, false);
        }

        public PpsFfBeistellSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsFfBeistellSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }

    }
}
