/*
 * Collection of BelegnachweiseItem records. Unlike the other sets here, its Fetch overloads
 * require a mandant and send it as a clause parameter, so one load covers a single Mandant value.
 * FindItem then searches the loaded items in memory by the full three-part key.
 */
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable()]
    public class BelegnachweiseSet : EntitySet<BelegnachweiseItem>
    {
        /// <summary>
        /// Default constructor
        /// </summary>
        public BelegnachweiseSet() : base() {}

        /// <summary>
        /// Retrieves the item entity type
        /// </summary>
        public override Type EntityType { get { return typeof(BelegnachweiseItem); } }

        public static BelegnachweiseSet Fetch(IEntityAdapter adapter, short mandant)
        {
           return BelegnachweiseSet.Fetch(adapter, mandant, false);
        }

        public static BelegnachweiseSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
           QueryParameterList lookupParms = new QueryParameterList();
           lookupParms.UncommittedSnapshot = uncommittedSnapshot;
           // The literal "Mandant" has to stay equal to BelegnachweiseItem.MandantFieldID for the
           // clause to name the right column.
           lookupParms.AddClauseParameter("Mandant", mandant);
           return BelegnachweiseSet.Fetch(adapter, lookupParms);
        }

        public static BelegnachweiseSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<BelegnachweiseSet>(parameters);
        }

        /// <summary>
        /// Helper method to lookup a specific record.
        /// </summary>
        public BelegnachweiseItem FindItem(short mandant, 
            string nummernkreis, 
            short jahr)
        {
            // Searches only what this set already holds; FindFirst returns the first item equal on
            // Mandant, Nummernkreis and Jahr.
            PredicatePropertyCollection lookupCollection = new PredicatePropertyCollection();
            lookupCollection.AddEquals("Mandant", mandant);
            lookupCollection.AddEquals("Nummernkreis", nummernkreis);
            lookupCollection.AddEquals("Jahr", jahr);
            return base.FindFirst(lookupCollection);
        }

    }
}
