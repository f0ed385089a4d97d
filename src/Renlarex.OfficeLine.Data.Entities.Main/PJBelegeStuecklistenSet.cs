/*
 * Typed collection of PJBelegeStuecklistenItem entities. The static Fetch overloads load items for
 * one Mandant value through an IEntityAdapter, and the clause name comes from the item's
 * MandantFieldID constant.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main {
    using System;
    using Renlarex.OfficeLine.Data;
    using Renlarex.Core.ComponentModel;

    [Serializable()]
    public class PJBelegeStuecklistenSet : EntitySet<PJBelegeStuecklistenItem> {
        public PJBelegeStuecklistenSet() {
        }

        public override Type EntityType {
            get {
                return typeof(PJBelegeStuecklistenItem);
            }
        }

        /// <summary>
        /// Fixes uncommittedSnapshot at false and forwards the call.
        /// </summary>
        public static PJBelegeStuecklistenSet Fetch(IEntityAdapter adapter, short mandant) {
            return PJBelegeStuecklistenSet.Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Builds a single Mandant clause and sets the UncommittedSnapshot flag before the adapter
        /// call.
        /// </summary>
        public static PJBelegeStuecklistenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(PJBelegeStuecklistenItem.MandantFieldID, mandant);
            return PJBelegeStuecklistenSet.Fetch(adapter, parameters);
        }

        public static PJBelegeStuecklistenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            return adapter.Fetch<PJBelegeStuecklistenSet>(parameters);
        }
    }
}
