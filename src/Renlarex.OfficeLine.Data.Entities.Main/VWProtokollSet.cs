/*
 * Loads document records for one company into a typed set and finds a single record within an
 * already loaded set. The Fetch overloads filter on Mandant and funnel into adapter.Fetch.
 * FindItem calls no adapter, so it only works on the rows held by this set instance.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main {
    #region VWProtokollSet
    /// <summary>
    /// Collection of document records, loaded per company.
    /// </summary>
    [Serializable]
    public class VWProtokollSet : EntitySet<VWProtokollItem> {

        public VWProtokollSet() { }

        public override Type EntityType {
            get { return typeof(VWProtokollItem); }
        }

        public static VWProtokollSet Fetch(IEntityAdapter adapter, short mandant) {
            return Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// uncommittedSnapshot is passed to the query so uncommitted rows can be read when set.
        /// </summary>
        public static VWProtokollSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) {
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            // Uses the literal column name "Mandant" rather than a field-ID constant, so it has to
            // match the item's column name by hand.
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }

        public static VWProtokollSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            return adapter.Fetch<VWProtokollSet>(parameters);
        }
        // Find item (custom key)

        public VWProtokollItem FindItem(int protokollnummer, short mandant) {
            // Builds one equality predicate for Protokollnummer and one for Mandant. Both values
            // together identify a record, so the number alone is not enough when the set holds
            // rows of several companies.
            var parameters = new PredicatePropertyCollection();
            parameters.AddEquals("Protokollnummer", protokollnummer);
            parameters.AddEquals("Mandant", mandant);
            return FindFirst(parameters);
        }

    }
    #endregion
}
#pragma warning restore 1591
