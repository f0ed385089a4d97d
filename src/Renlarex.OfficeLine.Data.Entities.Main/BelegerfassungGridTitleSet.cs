/*
 * Collection of BelegerfassungGridTitleItem records, loaded through an IEntityAdapter by the
 * static Fetch overloads and searched in memory by FindItem on the four-part key. The Fetch chain
 * that takes no parameter list sends no clause parameters, so it requests every record.
 */
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable()]
    public class BelegerfassungGridTitleSet : EntitySet<BelegerfassungGridTitleItem>
    {
        /// <summary>
        /// Default constructor
        /// </summary>
        public BelegerfassungGridTitleSet() : base() {}

        /// <summary>
        /// Retrieves the item entity type
        /// </summary>
        public override Type EntityType { get { return typeof(BelegerfassungGridTitleItem); } }

        public static BelegerfassungGridTitleSet Fetch(IEntityAdapter adapter)
        {
           return BelegerfassungGridTitleSet.Fetch(adapter, false);
        }

        public static BelegerfassungGridTitleSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
           // Only the snapshot flag is set, so no clause narrows the fetch.
           QueryParameterList lookupParms = new QueryParameterList();
           lookupParms.UncommittedSnapshot = uncommittedSnapshot;
           return BelegerfassungGridTitleSet.Fetch(adapter, lookupParms);
        }

        public static BelegerfassungGridTitleSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<BelegerfassungGridTitleSet>(parameters);
        }

        /// <summary>
        /// Helper method to lookup a specific record.
        /// </summary>
        public BelegerfassungGridTitleItem FindItem(short erfassungstyp, 
            short gridTemplate, 
            short gridLeft, 
            string belegkennzeichen)
        {
            // Works on the items already loaded into this set. The names must match the item's
            // FieldID values for Erfassungstyp, GridTemplate, GridLeft and Belegkennzeichen, and
            // FindFirst gives back the first item equal on all four.
            PredicatePropertyCollection lookupCollection = new PredicatePropertyCollection();
            lookupCollection.AddEquals("Erfassungstyp", erfassungstyp);
            lookupCollection.AddEquals("GridTemplate", gridTemplate);
            lookupCollection.AddEquals("GridLeft", gridLeft);
            lookupCollection.AddEquals("Belegkennzeichen", belegkennzeichen);
            return base.FindFirst(lookupCollection);
        }

    }
}
