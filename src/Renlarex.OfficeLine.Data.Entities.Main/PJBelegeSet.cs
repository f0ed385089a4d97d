/*
 * Typed collection of PJBelegeItem entities that is filled through an IEntityAdapter. The static
 * Fetch overloads narrow the query down to one Mandant value and end in a single adapter call.
 * FindItem then picks out one item by its three key values.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main {
    using System;
    using Renlarex.OfficeLine.Data;
    using Renlarex.Core.ComponentModel;

    [Serializable()]
    public class PJBelegeSet : EntitySet<PJBelegeItem> {
        public PJBelegeSet() {
        }

        public override Type EntityType {
            get {
                return typeof(PJBelegeItem);
            }
        }

        /// <summary>
        /// Fixes uncommittedSnapshot at false and forwards the call.
        /// </summary>
        public static PJBelegeSet Fetch(IEntityAdapter adapter, short mandant) {
            return PJBelegeSet.Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Builds a QueryParameterList with one clause on Mandant, sets the UncommittedSnapshot
        /// flag and hands the list on. The field name is a string literal, not a constant, so the
        /// compiler does not check it.
        /// </summary>
        public static PJBelegeSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter("Mandant", mandant);
            return PJBelegeSet.Fetch(adapter, parameters);
        }

        public static PJBelegeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            return adapter.Fetch<PJBelegeSet>(parameters);
        }
        /// <summary>
        /// Hands base.FindFirst three equality predicates on the key fields. No adapter call is
        /// made here, and whatever FindFirst returns for a miss is passed through unchanged.
        /// </summary>
        public PJBelegeItem FindItem(int belID, int erfassungstyp, short mandant) {
            PredicatePropertyCollection predicates = new PredicatePropertyCollection();
            predicates.AddEquals("BelID", belID);
            predicates.AddEquals("Erfassungstyp", erfassungstyp);
            predicates.AddEquals("Mandant", mandant);

            return base.FindFirst(predicates);
        }
    }
}
