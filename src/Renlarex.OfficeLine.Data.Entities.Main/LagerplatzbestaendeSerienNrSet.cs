using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Collection containing LagerplatzbestaendeSerienNrItem items.
    /// </summary>
    [Serializable]
    public class LagerplatzbestaendeSerienNrSet : EntitySet<LagerplatzbestaendeSerienNrItem>
    {
        #region Constructors

        /// <summary>
        /// Default constructor.
        /// </summary>
        public LagerplatzbestaendeSerienNrSet()
        {
        }

        #endregion

        #region Properties

        /// <summary>
        /// Gets the type of the entity item.
        /// </summary>
        /// <value>The type of the entity item.</value>
        public override Type EntityType
        {
            // Tells the adapter which item type to build for each row loaded into this set.
            get { return typeof(LagerplatzbestaendeSerienNrItem); }
        }

        #endregion

        #region Operations

        /// <summary>
        /// Retrieves LagerplatzbestaendeSerienNrSet collection instance where matching by parameters.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="mandant">Mandant field.</param>
        /// <returns>LagerplatzbestaendeSerienNrSet instance.</returns>
        public static LagerplatzbestaendeSerienNrSet Fetch(IEntityAdapter adapter, short mandant)
        {
            // Loads every serial number of the company from committed data; the set can be large.
            return Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Retrieves LagerplatzbestaendeSerienNrSet collection instance where matching by parameters.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="mandant">Mandant field.</param>
        /// /// <param name="uncommittedSnapshot">if set to <c>true</c> queries the fetch using uncommitted data snapshot.</param>
        /// <returns>LagerplatzbestaendeSerienNrSet instance.</returns>
        public static LagerplatzbestaendeSerienNrSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            Renlarex.OfficeLine.Data.QueryParameterList _parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
            _parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Filters by Mandant only, so the result spans all stock records of that company.
            _parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, _parameters);
        }

        /// <summary>
        /// Retrieves LagerplatzbestaendeSerienNrSet collection instance where matching by parameters.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="parameters">Fetch parameters.</param>
        /// <returns>LagerplatzbestaendeSerienNrSet instance.</returns>
        public static LagerplatzbestaendeSerienNrSet Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
        {
            return adapter.Fetch<LagerplatzbestaendeSerienNrSet>(parameters);
        }
        /// <summary>
        /// Finds the LagerplatzbestaendeSerienNrItem with given unique identifier.
        /// </summary>
        /// <param name="bestandsID">BestandsID field.</param>
        /// <param name="mandant">Mandant field.</param>
        /// <param name="seriennummer">Seriennummer field.</param>
        /// <returns>Item or null if it could not be found from the set.</returns>
        public LagerplatzbestaendeSerienNrItem FindItem(int bestandsID, short mandant, string seriennummer)
        {
            // Searches only the items already loaded in this set; nothing is queried, and null is
            // returned when no item matches all three fields.
            PredicatePropertyCollection _predicates = new PredicatePropertyCollection();
            _predicates.AddEquals("BestandsID", bestandsID);
            _predicates.AddEquals("Mandant", mandant);
            _predicates.AddEquals("Seriennummer", seriennummer);
            return FindFirst(_predicates);
        }

        /// <summary>
        /// Retrieves a set of LagerplatzbestaendeSerienNrItems that match the query parameters.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="bestandsID">BestandsID field.</param>
        /// <param name="mandant">Mandant field.</param>
        public static LagerplatzbestaendeSerienNrSet Fetch(IEntityAdapter adapter, int bestandsID, short mandant, bool uncommittedSnapshot)
        {
            // Used by the stock record to load its serial numbers; the filter is the parent's key,
            // so all serial numbers of one stock record come back.
            Renlarex.OfficeLine.Data.QueryParameterList _parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
            _parameters.UncommittedSnapshot = uncommittedSnapshot;
            _parameters.AddClauseParameter("BestandsID", bestandsID);
            _parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, _parameters);
        }
        #endregion
    }
}
