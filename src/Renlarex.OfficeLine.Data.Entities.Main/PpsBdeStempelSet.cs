/*
 * Typed collection of PpsBdeStempelItem rows: the Fetch overloads narrow to one Mandant or take a
 * caller's parameter list and pass it to adapter.Fetch, while FindItem looks up a row by StempelId
 * and Mandant among the rows already loaded.
 */
using System;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Strongly-typed entity for the 'PpsBdeStempel' table.
    /// </summary>
    [Serializable]
    public class PpsBdeStempelSet : EntitySet<PpsBdeStempelItem>
    {
        public PpsBdeStempelSet()
        {
        }

        public override Type EntityType => typeof(PpsBdeStempelItem);

        /// <summary>
        /// Same as the next overload with uncommittedSnapshot false.
        /// </summary>
        public static PpsBdeStempelSet Fetch(IEntityAdapter adapter, Int16 mandant)
        {
            return PpsBdeStempelSet.Fetch(adapter, mandant, false);
        }

        public static PpsBdeStempelSet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot)
        {
            var parameters = new Renlarex.OfficeLine.Data.QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
            parameters.AddClauseParameter(PpsBdeStempelItem.MandantFieldID, mandant);
            return PpsBdeStempelSet.Fetch(adapter, parameters);
        }

        public static PpsBdeStempelSet Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
        {
            return adapter.Fetch<PpsBdeStempelSet>(parameters);
        }

        /// <summary>
        /// Matches on StempelId and Mandant only, searching this set's loaded rows without a
        /// database query.
        /// </summary>
        public PpsBdeStempelItem FindItem(Int32 stempelId, Int16 mandant)
        {
            var predicate = new PredicatePropertyCollection();
            predicate.AddEquals(PpsBdeStempelItem.StempelIdFieldID, stempelId);
            predicate.AddEquals(PpsBdeStempelItem.MandantFieldID, mandant);
            return base.FindFirst(predicate);
        }
    }
}
