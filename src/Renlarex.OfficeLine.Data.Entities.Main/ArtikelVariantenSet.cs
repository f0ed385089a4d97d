/*
 * Holds a collection of ArtikelVariantenItem that is loaded by Mandant through an IEntityAdapter.
 * The Fetch overloads follow the same chain as the other sets here, ending in adapter.Fetch.
 * FindItem looks up one loaded item by Artikelnummer, Mandant and AuspraegungID.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary />
    [Serializable()]
    public class ArtikelVariantenSet : EntitySet<ArtikelVariantenItem>
    {
        #region Construction
        /// <summary />
        public ArtikelVariantenSet() : base() { }

        #endregion
        #region Public Methods
        /// <summary />
        public override System.Type EntityType { get { return typeof(ArtikelVariantenItem); } }

        #endregion
        #region Static Methods and Properties

        /// <summary />
        public static ArtikelVariantenSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
        {
            // Passes false for uncommittedSnapshot, so only committed data is read.
            return ArtikelVariantenSet.Fetch(adapter, mandant, false);
        }

        /// <summary />
        public static ArtikelVariantenSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
        {
            QueryParameterList p = new QueryParameterList();
            p.UncommittedSnapshot = uncommittedSnapshot;
            // The field name is written as a literal string rather than taken from a constant. It
            // must match the item's field name exactly, or the filter will not apply to the
            // intended column.
            p.AddClauseParameter("Mandant", mandant);
            return ArtikelVariantenSet.Fetch(adapter, p);
        }

        /// <summary />
        public static ArtikelVariantenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<ArtikelVariantenSet>(parameters);
        }

        /// <summary>Finds first item that matches passed key</summary>
        /// <remarks>null is returned, if no match could be found</remarks>
        public ArtikelVariantenItem FindItem(string artikelnummer, System.Int16 mandant, System.Int32 auspraegungID)
        {
            // The parameter order here is Artikelnummer, Mandant, AuspraegungID, which differs
            // from ArtikelVariantenLagerplatzSet.FindItem, so callers must keep the order
            // straight. The field names are literals and must match the item's own names.
            PredicatePropertyCollection p = new PredicatePropertyCollection();
            p.AddEquals("Artikelnummer", artikelnummer);
            p.AddEquals("Mandant", mandant);
            p.AddEquals("AuspraegungID", auspraegungID);
            return this.FindFirst(p);
        }
        #endregion
    }
}
