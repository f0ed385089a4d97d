/*
 * Holds a collection of TempPrintSteuerSummeItem records loaded through an IEntityAdapter. The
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
    public class TempPrintSteuerSummeSet : EntitySet<TempPrintSteuerSummeItem>
    {
        public TempPrintSteuerSummeSet() : base()
        {
        }

        #region Type Overrides
        /// <summary>
        /// Returns the item type, not the set type, matching the item class's own EntityType.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(TempPrintSteuerSummeItem); }
        }   
        #endregion

        #region Set Factories

        public static TempPrintSteuerSummeSet Fetch(IEntityAdapter adapter)
        {
            return Fetch(adapter, false);
        }

        public static TempPrintSteuerSummeSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            // No clause parameters are added, so only the snapshot flag reaches the adapter.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            
            return Fetch(adapter, parameters);
        }

        public static TempPrintSteuerSummeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<TempPrintSteuerSummeSet>(parameters);
        }
        #endregion

        #region Set Properties

        #endregion

        #region Item Finders

        /// <summary>
        /// The field names are string literals rather than the item's FieldID constants, so they
        /// must stay equal to those values. All four key parts must match, and the search itself is
        /// left to the base FindFirst.
        /// </summary>
        public TempPrintSteuerSummeItem FindItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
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
