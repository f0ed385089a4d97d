/*
 * Wraps a collection of PJBelegePositionenChargenItem and offers ways to load it through an
 * IEntityAdapter or search it once it holds items. The Fetch overloads build a QueryParameterList,
 * either from Mandant alone or from five of the seven key fields. All of them end in
 * adapter.Fetch<PJBelegePositionenChargenSet>. FindItem searches the set's own items with
 * FindFirst, matching all seven key fields by equality.
 */
#region Using
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    #region PJBelegePositionenChargenSet class

    /// <summary>
    /// Represents a set of PJBelegePositionenChargenItem
    /// </summary>
    [Serializable]
    public partial class PJBelegePositionenChargenSet : EntitySet<PJBelegePositionenChargenItem>
    {
        #region Constructors
        public PJBelegePositionenChargenSet()
        {
        }
        #endregion

        #region Public Methods
        public override Type EntityType
        {
            get { return typeof(PJBelegePositionenChargenItem); }
        }
        
        /// <summary>
        /// Fixes uncommittedSnapshot to false.
        /// </summary>
        public static PJBelegePositionenChargenSet Fetch(IEntityAdapter adapter, short mandant)
        {
            return PJBelegePositionenChargenSet.Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Filters on Mandant alone; for example, mandant 3 gives the single clause parameter
        /// Mandant=3. The literal name must match MandantFieldID on the item class.
        /// </summary>
        public static PJBelegePositionenChargenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            parameters.AddClauseParameter("Mandant", mandant);
            
            return PJBelegePositionenChargenSet.Fetch(adapter, parameters);
        }

        public static PJBelegePositionenChargenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<PJBelegePositionenChargenSet>(parameters);
        }

        /// <summary>
        /// Builds one equality predicate per key field, using names that must match the item's
        /// field-ID constants, and returns what FindFirst yields. If several items match, only the
        /// first one FindFirst finds is returned.
        /// </summary>
        public PJBelegePositionenChargenItem FindItem(
            int belPosID, 
            int belPosStID, 
            int platzID, 
            string charge, 
            int erfassungstyp, 
            short mandant, 
            int bestandsID)
        {
            PredicatePropertyCollection ppc = new PredicatePropertyCollection();
            ppc.AddEquals("BelPosID", belPosID);
            ppc.AddEquals("BelPosStID", belPosStID);
            ppc.AddEquals("PlatzID", platzID);
            ppc.AddEquals("Charge", charge);
            ppc.AddEquals("Erfassungstyp", erfassungstyp);
            ppc.AddEquals("Mandant", mandant);
            ppc.AddEquals("BestandsID", bestandsID);
            
            return this.FindFirst(ppc);
        }

        /// <summary>
        /// Leaves out Charge and BestandsID, so one query can cover several items that share
        /// position, place, Erfassungstyp and Mandant. Unlike the Mandant overload, it has no
        /// variant that defaults uncommittedSnapshot.
        /// </summary>
        public static PJBelegePositionenChargenSet Fetch(
            IEntityAdapter adapter, 
            int belPosID, 
            int belPosStID, 
            int platzID, 
            int erfassungstyp, 
            short mandant, 
            bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            
            parameters.AddClauseParameter("BelPosID", belPosID);
            parameters.AddClauseParameter("BelPosStID", belPosStID);
            parameters.AddClauseParameter("PlatzID", platzID);
            parameters.AddClauseParameter("Erfassungstyp", erfassungstyp);
            parameters.AddClauseParameter("Mandant", mandant);

            return PJBelegePositionenChargenSet.Fetch(adapter, parameters);
        }
        #endregion
    }
    #endregion
}
