using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Collection containing LagerplatzbestaendeItem items.
    /// </summary>
    [Serializable]
    public class LagerplatzbestaendeSet : EntitySet<LagerplatzbestaendeItem>
    {
        #region Constructors

        /// <summary>
        /// Default constructor.
        /// </summary>
        public LagerplatzbestaendeSet()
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
            get { return typeof(LagerplatzbestaendeItem); }
        }

        #endregion

        #region Operations

        /// <summary>
        /// Retrieves LagerplatzbestaendeSet collection instance where matching by parameters.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="mandant">Mandant field.</param>
        /// <returns>LagerplatzbestaendeSet instance.</returns>
        public static LagerplatzbestaendeSet Fetch(IEntityAdapter adapter, short mandant)
        {
            // Loads every stock record of the company from committed data.
            return Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Retrieves LagerplatzbestaendeSet collection instance where matching by parameters.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="mandant">Mandant field.</param>
        /// /// <param name="uncommittedSnapshot">if set to <c>true</c> queries the fetch using uncommitted data snapshot.</param>
        /// <returns>LagerplatzbestaendeSet instance.</returns>
        public static LagerplatzbestaendeSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            Renlarex.OfficeLine.Data.QueryParameterList _parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
            _parameters.UncommittedSnapshot = uncommittedSnapshot;
            _parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, _parameters);
        }

        /// <summary>
        /// Retrieves LagerplatzbestaendeSet collection instance where matching by parameters.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="parameters">Fetch parameters.</param>
        /// <returns>LagerplatzbestaendeSet instance.</returns>
        public static LagerplatzbestaendeSet Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
        {
            return adapter.Fetch<LagerplatzbestaendeSet>(parameters);
        }
        /// <summary>
        /// Finds the LagerplatzbestaendeItem with given unique identifier.
        /// </summary>
        /// <param name="bestandsID">BestandsID field.</param>
        /// <param name="mandant">Mandant field.</param>
        /// <returns>Item or null if it could not be found from the set.</returns>
        public LagerplatzbestaendeItem FindItem(int bestandsID, short mandant)
        {
            // Searches only the loaded items and returns the first match on both key fields, or
            // null.
            PredicatePropertyCollection _predicates = new PredicatePropertyCollection();
            _predicates.AddEquals("BestandsID", bestandsID);
            _predicates.AddEquals("Mandant", mandant);
            return FindFirst(_predicates);
        }
        #endregion
    }
}
