/*
 * Holds a collection of BelegerfassungGridFieldItem records. The static Fetch overloads load the
 * set through an IEntityAdapter, and FindItem searches the already loaded items in memory by the
 * six-part key. The Fetch chain that takes no parameter list adds no clause parameters, so it
 * requests every record.
 */
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable()]
    public class BelegerfassungGridFieldSet : EntitySet<BelegerfassungGridFieldItem>
    {
        /// <summary>
        /// Default constructor
        /// </summary>
        public BelegerfassungGridFieldSet() : base() {}

        /// <summary>
        /// Retrieves the item entity type
        /// </summary>
        public override Type EntityType { get { return typeof(BelegerfassungGridFieldItem); } }

        public static BelegerfassungGridFieldSet Fetch(IEntityAdapter adapter)
        {
           return BelegerfassungGridFieldSet.Fetch(adapter, false);
        }

        public static BelegerfassungGridFieldSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
           // The list carries only the snapshot flag and no clause parameters, so the adapter is
           // asked for every record.
           QueryParameterList lookupParms = new QueryParameterList();
           lookupParms.UncommittedSnapshot = uncommittedSnapshot;
           return BelegerfassungGridFieldSet.Fetch(adapter, lookupParms);
        }

        public static BelegerfassungGridFieldSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<BelegerfassungGridFieldSet>(parameters);
        }

        /// <summary>
        /// Helper method to lookup a specific record.
        /// </summary>
        public BelegerfassungGridFieldItem FindItem(short erfassungstyp, 
            short gridTemplate, 
            short gridPosType, 
            short gridRow, 
            short gridLeft, 
            string belegkennzeichen)
        {
            // Searches items already held in this set rather than querying through the adapter.
            // The property names passed here must equal the item's FieldID values, and FindFirst
            // returns the first item equal on all six key parts.
            PredicatePropertyCollection lookupCollection = new PredicatePropertyCollection();
            lookupCollection.AddEquals("Erfassungstyp", erfassungstyp);
            lookupCollection.AddEquals("GridTemplate", gridTemplate);
            lookupCollection.AddEquals("GridPosType", gridPosType);
            lookupCollection.AddEquals("GridRow", gridRow);
            lookupCollection.AddEquals("GridLeft", gridLeft);
            lookupCollection.AddEquals("Belegkennzeichen", belegkennzeichen);
            return base.FindFirst(lookupCollection);
        }

    }
}
