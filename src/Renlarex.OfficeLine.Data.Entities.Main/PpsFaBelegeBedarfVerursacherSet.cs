/*
 * Loads and searches collections of PpsFaBelegeBedarfVerursacherItem records. The Fetch overloads
 * narrow a mandant number into a QueryParameterList that the adapter runs. FindItem selects one
 * entry by the seven-part key also used by the item's Fetch, Create and Delete.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Core;
    using Core.ComponentModel;
    using Renlarex.OfficeLine.Data;

    [Serializable]
    public class PpsFaBelegeBedarfVerursacherSet : EntitySet<PpsFaBelegeBedarfVerursacherItem>
    {
        /// <summary>
        /// Initializes a new instance of this class
        /// </summary>
        public PpsFaBelegeBedarfVerursacherSet()
        {
        }

        #region Abstract Members ##################################################################

        /// <summary>
        /// Tells the base set which item type it holds.
        /// </summary>
        public override Type EntityType => typeof(PpsFaBelegeBedarfVerursacherItem);

        #endregion

        #region Fetch
        public static PpsFaBelegeBedarfVerursacherSet Fetch(IEntityAdapter adapter, short mandant)
        {
            // Reads without an uncommitted snapshot, so Fetch(adapter, 1) becomes Fetch(adapter,
            // 1, false).
            return Fetch(adapter, mandant, false);
        }

        public static PpsFaBelegeBedarfVerursacherSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // The literal matches PpsFaBelegeBedarfVerursacherItem.MandantFieldID, so the clause
            // names the same field the item maps.
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }

        public static PpsFaBelegeBedarfVerursacherSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Every overload ends here, so custom filter lists can be passed directly.
            return adapter.Fetch<PpsFaBelegeBedarfVerursacherSet>(parameters);
        }
        #endregion

        /// <summary>
        /// Unlike the protocol set, this key has no change index, so it addresses the current
        /// record of a cause.
        /// </summary>
        public PpsFaBelegeBedarfVerursacherItem FindItem(int belID, int rueckmeldungID, int batchID, short verursachertyp, int verursacherID, int verursacherSubID, short mandant)
        {
            PredicatePropertyCollection parameters = new PredicatePropertyCollection();
            parameters.AddEquals("BelID", belID);
            parameters.AddEquals("RueckmeldungID", rueckmeldungID);
            parameters.AddEquals("BatchID", batchID);
            parameters.AddEquals("Verursachertyp", verursachertyp);
            parameters.AddEquals("VerursacherID", verursacherID);
            parameters.AddEquals("VerursacherSubID", verursacherSubID);
            parameters.AddEquals("Mandant", mandant);
            // All seven equality predicates must match together.
            return FindFirst(parameters);
        }
    } //end class PpsFaBelegeBedarfVerursacherSet
} //end namespace
