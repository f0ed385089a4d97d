/*
 * Loads and searches collections of PpsFaBelegeBedarfVerursacherProtokollItem records. Fetch
 * passes a QueryParameterList filtered by mandant to the adapter. FindItem selects one entry by
 * the same eight-part key that the item's own Fetch and Delete use.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Core;
    using Core.ComponentModel;
    using Renlarex.OfficeLine.Data;

    [Serializable]
    public class PpsFaBelegeBedarfVerursacherProtokollSet : EntitySet<PpsFaBelegeBedarfVerursacherProtokollItem>
    {
        /// <summary>
        /// Initializes a new instance of this class
        /// </summary>
        public PpsFaBelegeBedarfVerursacherProtokollSet()
        {
        }

        #region Abstract Members ##################################################################

        /// <summary>
        /// Tells the base set which item type it holds.
        /// </summary>
        public override Type EntityType => typeof(PpsFaBelegeBedarfVerursacherProtokollItem);

        #endregion

        #region Fetch
        public static PpsFaBelegeBedarfVerursacherProtokollSet Fetch(IEntityAdapter adapter, short mandant)
        {
            // Reads without an uncommitted snapshot, so Fetch(adapter, 1) becomes Fetch(adapter,
            // 1, false).
            return Fetch(adapter, mandant, false);
        }

        public static PpsFaBelegeBedarfVerursacherProtokollSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // The literal "Mandant" equals
            // PpsFaBelegeBedarfVerursacherProtokollItem.MandantFieldID, so the clause names the
            // same field the item maps.
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }

        public static PpsFaBelegeBedarfVerursacherProtokollSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Every overload ends here, so a caller-built parameter list with extra clauses can be
            // passed directly.
            return adapter.Fetch<PpsFaBelegeBedarfVerursacherProtokollSet>(parameters);
        }
        #endregion

        /// <summary>
        /// The key differs from PpsFaBelegeBedarfVerursacherSet.FindItem only by aenderungsIndex,
        /// so each change index of one cause is a separate entry here.
        /// </summary>
        public PpsFaBelegeBedarfVerursacherProtokollItem FindItem(int belID, int rueckmeldungID, int batchID, short verursachertyp, int verursacherID, int verursacherSubID, short aenderungsIndex, short mandant)
        {
            PredicatePropertyCollection parameters = new PredicatePropertyCollection();
            // These string keys repeat the item's field ID constants and must stay spelled the
            // same for the predicates to match.
            parameters.AddEquals("BelID", belID);
            parameters.AddEquals("RueckmeldungID", rueckmeldungID);
            parameters.AddEquals("BatchID", batchID);
            parameters.AddEquals("Verursachertyp", verursachertyp);
            parameters.AddEquals("VerursacherID", verursacherID);
            parameters.AddEquals("VerursacherSubID", verursacherSubID);
            parameters.AddEquals("AenderungsIndex", aenderungsIndex);
            parameters.AddEquals("Mandant", mandant);
            // The equality predicates combine eight values, all of which must match.
            return FindFirst(parameters);
        }
    } //end class PpsFaBelegeBedarfVerursacherProtokollSet
} //end namespace
