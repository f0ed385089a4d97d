/*
 * A typed set of TempPrintBelegKopfEKItem entities that is loaded through an IEntityAdapter and
 * searched by a three-part key. The Fetch overloads chain together: the adapter-only call passes
 * false for the uncommitted snapshot, the bool overload wraps that flag in a QueryParameterList,
 * and the last overload hands the parameters to the adapter's generic Fetch.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main {
    [Serializable()]
    public class TempPrintBelegKopfEKSet : EntitySet<TempPrintBelegKopfEKItem> {
        public TempPrintBelegKopfEKSet() {
        }
        public override System.Type EntityType {
            get {
                return typeof(TempPrintBelegKopfEKItem);
            }
        }

        public static TempPrintBelegKopfEKSet Fetch(IEntityAdapter adapter) {
            return Fetch(adapter, false);
        }
        public static TempPrintBelegKopfEKSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot) {
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return Fetch(adapter, parameters);
        }
        public static TempPrintBelegKopfEKSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            return adapter.Fetch<TempPrintBelegKopfEKSet>(parameters);
        }
        /// <summary>
        /// Each argument becomes an equality predicate, so an item matches only when ConnID,
        /// InfodruckId and InfodruckDatum all match, and the first such item is returned.
        /// </summary>
        public TempPrintBelegKopfEKItem FindItem(int connID, int infodruckId, System.DateTime infodruckDatum) {
            PredicatePropertyCollection predicates = new PredicatePropertyCollection();
            predicates.AddEquals("ConnID", connID);
            predicates.AddEquals("InfodruckId", infodruckId);
            predicates.AddEquals("InfodruckDatum", infodruckDatum);
            return FindFirst(predicates);
        }
    }
}
