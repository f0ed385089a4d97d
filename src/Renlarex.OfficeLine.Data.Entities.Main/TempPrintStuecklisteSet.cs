/*
 * Holds a collection of TempPrintStuecklisteItem records loaded through an IEntityAdapter. The
 * Fetch overloads narrow down to one call of adapter.Fetch with a QueryParameterList. FindItem
 * builds an equality predicate over the four key fields and searches the set with it.
 */
using System;
using System.Linq.Expressions;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.Core.Configuration;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable()]
    public class TempPrintStuecklisteSet : EntitySet<TempPrintStuecklisteItem>
    {
        public TempPrintStuecklisteSet() : base()
        {
        }

        #region Type Overrides
        /// <summary>
        /// Returns the item type rather than the set type, the same value the item class returns.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(TempPrintStuecklisteItem); }
        }   
        #endregion

        #region Set Factories

        public static TempPrintStuecklisteSet Fetch(IEntityAdapter adapter)
        {
            return Fetch(adapter, false);
        }

        public static TempPrintStuecklisteSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            // No clause parameters are added, so only the snapshot flag is passed to the adapter.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            
            return Fetch(adapter, parameters);
        }

        public static TempPrintStuecklisteSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<TempPrintStuecklisteSet>(parameters);
        }
        #endregion

        #region Set Properties

        #endregion

        #region Item Finders

        /// <summary>
        /// The names are literals that must equal the item's key FieldID constants. All four key
        /// parts must match, and the search is left to the base FindFirst.
        /// </summary>
        public TempPrintStuecklisteItem FindItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
        {
            PredicatePropertyCollection p = new PredicatePropertyCollection();
            p.AddEquals("ConnID", connID);
            p.AddEquals("ID", iD);
            p.AddEquals("InfodruckId", infodruckId);
            p.AddEquals("InfodruckDatum", infodruckDatum);
            return this.FindFirst(p);
        }
        #endregion
    } // end class
} // end namespace
