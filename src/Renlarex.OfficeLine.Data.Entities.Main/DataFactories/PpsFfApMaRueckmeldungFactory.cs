/*
 * Forwards PpsFfApMaRueckmeldungItem operations, keyed by rueckmeldungId and mandant, to static
 * members of the item and set classes. The inherited Adapter is passed with each call.
 */
using Renlarex.OfficeLine.Data;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class PpsFfApMaRueckmeldungFactory : EntityFactory<PpsFfApMaRueckmeldungItem, PpsFfApMaRueckmeldungSet>
    {
        public PpsFfApMaRueckmeldungFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        public PpsFfApMaRueckmeldungItem Create(Int32 rueckmeldungId, Int16 mandant)
        {
            return PpsFfApMaRueckmeldungItem.Create(Adapter, rueckmeldungId, mandant);
        }

        /// <summary>
        /// Uses false for uncommittedSnapshot; the overload below takes the flag from the caller.
        /// </summary>
        public PpsFfApMaRueckmeldungItem GetItem(Int32 rueckmeldungId, Int16 mandant)
        {
            return PpsFfApMaRueckmeldungItem.Fetch(Adapter, rueckmeldungId, mandant, false);
        }

        public PpsFfApMaRueckmeldungItem GetItem(Int32 rueckmeldungId, Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsFfApMaRueckmeldungItem.Fetch(Adapter, rueckmeldungId, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Passes the two-part key to the item's Delete and returns its result unchanged.
        /// </summary>
        public Boolean Delete(Int32 rueckmeldungId, Int16 mandant)
        {
            return PpsFfApMaRueckmeldungItem.Delete(Adapter, rueckmeldungId, mandant);
        }

        /// <summary>
        /// Lists by mandant alone, with no rueckmeldungId filter.
        /// </summary>
        public PpsFfApMaRueckmeldungSet GetList(Int16 mandant)
        {
            return PpsFfApMaRueckmeldungSet.Fetch(Adapter, mandant, false);
        }

        public PpsFfApMaRueckmeldungSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsFfApMaRueckmeldungSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }

    }
}
