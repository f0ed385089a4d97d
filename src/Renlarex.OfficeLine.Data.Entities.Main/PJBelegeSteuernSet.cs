/*
 * Typed collection of PJBelegeSteuernItem entities. The static Fetch overloads load items for one
 * Mandant value through an IEntityAdapter, and FindItem locates one loaded item by its full
 * four-part key. The field names come from the PJBelegeSteuernItem constants.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main {
    using System;
    using Renlarex.OfficeLine.Data;
    using Renlarex.Core.ComponentModel;

    [Serializable()]
    public class PJBelegeSteuernSet : EntitySet<PJBelegeSteuernItem> {
        public PJBelegeSteuernSet() {
        }

        public override Type EntityType {
            get {
                return typeof(PJBelegeSteuernItem);
            }
        }

        /// <summary>
        /// Fixes uncommittedSnapshot at false and forwards the call.
        /// </summary>
        public static PJBelegeSteuernSet Fetch(IEntityAdapter adapter, short mandant) {
            return PJBelegeSteuernSet.Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Filters only on Mandant, using PJBelegeSteuernItem.MandantFieldID, so the clause name
        /// follows that constant.
        /// </summary>
        public static PJBelegeSteuernSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(PJBelegeSteuernItem.MandantFieldID, mandant);
            return PJBelegeSteuernSet.Fetch(adapter, parameters);
        }

        public static PJBelegeSteuernSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            return adapter.Fetch<PJBelegeSteuernSet>(parameters);
        }
        /// <summary>
        /// Passes one equality predicate per key part, all four of them, to base.FindFirst. No
        /// adapter call happens here, and FindFirst's result for a miss is returned unchanged.
        /// </summary>
        public PJBelegeSteuernItem FindItem(int belID, int erfassungstyp, short mandant, short steuercode) {
            PredicatePropertyCollection predicates = new PredicatePropertyCollection();
            predicates.AddEquals(PJBelegeSteuernItem.BelIDFieldID, belID);
            predicates.AddEquals(PJBelegeSteuernItem.ErfassungstypFieldID, erfassungstyp);
            predicates.AddEquals(PJBelegeSteuernItem.MandantFieldID, mandant);
            predicates.AddEquals(PJBelegeSteuernItem.SteuercodeFieldID, steuercode);

            return base.FindFirst(predicates);
        }
    }
}
