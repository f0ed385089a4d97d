/*
 * Holds TempLagerbewertungItem rows loaded through an adapter and lets callers pick one by its six
 * key values. Unlike the two sibling sets, the Fetch path adds no clause parameter. The parameter
 * list handed to adapter.Fetch therefore carries only the snapshot flag.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable]
    public class TempLagerbewertungSet : EntitySet<TempLagerbewertungItem>
    {
        #region Constructors

        public TempLagerbewertungSet() {}

        #endregion

        #region Properties

        public override Type EntityType
        {
            get { return typeof (TempLagerbewertungItem); }
        }

        #endregion

        #region Static Methods

        public static TempLagerbewertungSet Fetch(IEntityAdapter adapter)
        {
            return Fetch(adapter, false);
        }

        public static TempLagerbewertungSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            // No Mandant or other filter follows. Callers needing a restriction must build their
            // own QueryParameterList and use the third overload.
            parameters.UncommittedSnapshot = uncommittedSnapshot;


            return Fetch(adapter, parameters);
        }

        public static TempLagerbewertungSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<TempLagerbewertungSet>(parameters);
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// Matches on six fields, including the DateTime datum and the integer FLIFOCounter, using
        /// equality predicates. The property names are literals that must match the item's field
        /// names.
        /// </summary>
        public TempLagerbewertungItem FindItem(string artikelnummer, int auspraegungID, DateTime datum, string lagerkennung, int fLIFOCounter, int connID)
        {
            var properties = new PredicatePropertyCollection();
            properties.AddEquals("Artikelnummer", artikelnummer);
            properties.AddEquals("AuspraegungID", auspraegungID);
            properties.AddEquals("Datum", datum);
            properties.AddEquals("Lagerkennung", lagerkennung);
            properties.AddEquals("FLIFOCounter", fLIFOCounter);
            properties.AddEquals("ConnID", connID);
            
            return FindFirst(properties);
        }

        #endregion
    }
}
