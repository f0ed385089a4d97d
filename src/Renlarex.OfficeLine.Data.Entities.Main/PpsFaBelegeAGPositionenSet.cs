/*
 * Loads and searches collections of PpsFaBelegeAGPositionenItem records. The Fetch overloads
 * narrow a mandant number down to a QueryParameterList that the adapter runs. FindItem then picks
 * one entry by its BelAGPosID and Mandant pair.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Core;
    using Core.ComponentModel;
    using Renlarex.OfficeLine.Data;

    [Serializable]
    public class PpsFaBelegeAGPositionenSet : EntitySet<PpsFaBelegeAGPositionenItem>
    {
        /// <summary>
        /// Initializes a new instance of this class
        /// </summary>
        public PpsFaBelegeAGPositionenSet()
        {
        }

        #region Abstract Members ##################################################################

        /// <summary>
        /// Tells the base set which item type it holds.
        /// </summary>
        public override Type EntityType => typeof(PpsFaBelegeAGPositionenItem);

        #endregion

        #region Fetch
        /// <summary>
        /// Shortcut that reads without an uncommitted snapshot, so Fetch(adapter, 1) becomes
        /// Fetch(adapter, 1, false).
        /// </summary>
        public static PpsFaBelegeAGPositionenSet Fetch(IEntityAdapter adapter, short mandant)
        {
            return Fetch(adapter, mandant, false);
        }

        public static PpsFaBelegeAGPositionenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Restricts the query to rows whose Mandant equals the given value.
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }

        public static PpsFaBelegeAGPositionenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Every overload ends here, so callers can pass their own filter list directly.
            return adapter.Fetch<PpsFaBelegeAGPositionenSet>(parameters);
        }
        #endregion

        public PpsFaBelegeAGPositionenItem FindItem(int belAGPosID, short mandant)
        {
            PredicatePropertyCollection parameters = new PredicatePropertyCollection();
            // Both values must match, so a row with the same BelAGPosID under another mandant is
            // not selected.
            parameters.AddEquals("BelAGPosID", belAGPosID);
            parameters.AddEquals("Mandant", mandant);
            return FindFirst(parameters);
        }
    } //end class PpsFaBelegeAGPositionenSet
} //end namespace
