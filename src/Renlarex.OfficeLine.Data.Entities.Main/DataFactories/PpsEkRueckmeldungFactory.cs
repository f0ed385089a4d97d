/*
 * Delegates create, fetch, delete and list operations for PpsEkRueckmeldungItem to static members
 * of the item and set classes, with the inherited Adapter passed first. Records are keyed by
 * rueckmeldungID and mandant.
 */
using Renlarex.OfficeLine.Data;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class PpsEkRueckmeldungFactory : EntityFactory<PpsEkRueckmeldungItem, PpsEkRueckmeldungSet>
    {
        public PpsEkRueckmeldungFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        public PpsEkRueckmeldungItem Create(Int32 rueckmeldungID, Int16 mandant)
        {
            return PpsEkRueckmeldungItem.Create(Adapter, rueckmeldungID, mandant);
        }

        /// <summary>
        /// Uses false for uncommittedSnapshot; the overload below lets the caller decide.
        /// </summary>
        public PpsEkRueckmeldungItem GetItem(Int32 rueckmeldungID, Int16 mandant)
        {
            return PpsEkRueckmeldungItem.Fetch(Adapter, rueckmeldungID, mandant, false);
        }

        public PpsEkRueckmeldungItem GetItem(Int32 rueckmeldungID, Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsEkRueckmeldungItem.Fetch(Adapter, rueckmeldungID, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// The result is whatever the item's static Delete returns; nothing is added or checked
        /// here.
        /// </summary>
        public Boolean Delete(Int32 rueckmeldungID, Int16 mandant)
        {
            return PpsEkRueckmeldungItem.Delete(Adapter, rueckmeldungID, mandant);
        }

        /// <summary>
        /// Lists by mandant alone.
        /// </summary>
        public PpsEkRueckmeldungSet GetList(Int16 mandant)
        {
            return PpsEkRueckmeldungSet.Fetch(Adapter, mandant, false);
        }

        public PpsEkRueckmeldungSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
        {
            return PpsEkRueckmeldungSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }

    }
}
