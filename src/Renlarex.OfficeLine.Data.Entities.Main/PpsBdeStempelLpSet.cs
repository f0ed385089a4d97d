/*
 * Holds a collection of PpsBdeStempelLpItem rows and offers static Fetch overloads that build a
 * QueryParameterList and pass it to the adapter, plus FindItem for searching rows already loaded.
 * The overload keyed on StempelId, ArtIndex and Mandant is the one PpsBdeStempelSplitItem uses to
 * load its related rows.
 */
using System;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Strongly-typed entity for the 'PpsBdeStempelLp' table.
    /// </summary>
    [Serializable]
    public class PpsBdeStempelLpSet : EntitySet<PpsBdeStempelLpItem>
    {
        public PpsBdeStempelLpSet()
        {
        }

        public override Type EntityType => typeof(PpsBdeStempelLpItem);

        /// <summary>
        /// Defaults uncommittedSnapshot to false and filters on Mandant only.
        /// </summary>
        public static PpsBdeStempelLpSet Fetch(IEntityAdapter adapter, Int16 mandant)
        {
            return PpsBdeStempelLpSet.Fetch(adapter, mandant, false);
        }

        public static PpsBdeStempelLpSet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot)
        {
            var parameters = new Renlarex.OfficeLine.Data.QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
            parameters.AddClauseParameter(PpsBdeStempelLpItem.MandantFieldID, mandant);
            return PpsBdeStempelLpSet.Fetch(adapter, parameters);
        }

        public static PpsBdeStempelLpSet Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
        {
            return adapter.Fetch<PpsBdeStempelLpSet>(parameters);
        }

        /// <summary>
        /// In-memory search on the four key columns; no query is run, so rows not loaded into this
        /// set are not found.
        /// </summary>
        public PpsBdeStempelLpItem FindItem(Int32 stempelId, Int16 artIndex, Int32 platzId, Int16 mandant)
        {
            var predicate = new PredicatePropertyCollection();
            predicate.AddEquals(PpsBdeStempelLpItem.StempelIdFieldID, stempelId);
            predicate.AddEquals(PpsBdeStempelLpItem.ArtIndexFieldID, artIndex);
            predicate.AddEquals(PpsBdeStempelLpItem.PlatzIdFieldID, platzId);
            predicate.AddEquals(PpsBdeStempelLpItem.MandantFieldID, mandant);
            return base.FindFirst(predicate);
        }

        /// <summary>
        /// Omits PlatzId, so one call returns every PlatzId row under a StempelId and ArtIndex;
        /// GetRelatedPpsBdeStempelLp on the split item calls this with its own three keys.
        /// </summary>
        public static PpsBdeStempelLpSet Fetch(IEntityAdapter adapter, Int32 stempelId, Int16 artIndex, Int16 mandant, Boolean uncommittedSnapshot)
        {
            var parameters = new Renlarex.OfficeLine.Data.QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
            parameters.AddClauseParameter(PpsBdeStempelLpItem.StempelIdFieldID, stempelId);
            parameters.AddClauseParameter(PpsBdeStempelLpItem.ArtIndexFieldID, artIndex);
            parameters.AddClauseParameter(PpsBdeStempelLpItem.MandantFieldID, mandant);
            return PpsBdeStempelLpSet.Fetch(adapter, parameters);
        }
    }
}
