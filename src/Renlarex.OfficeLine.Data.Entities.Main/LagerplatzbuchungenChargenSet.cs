using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Collection containing LagerplatzbuchungenChargenItem items.
    /// </summary>
    [Serializable]
    public class LagerplatzbuchungenChargenSet : EntitySet<LagerplatzbuchungenChargenItem>
    {
        #region Constructors

        /// <summary>
        /// Default constructor.
        /// </summary>
        public LagerplatzbuchungenChargenSet()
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
            // Tells the adapter which item type to build for each loaded row.
            get { return typeof(LagerplatzbuchungenChargenItem); }
        }

        #endregion

        #region Operations

        /// <summary>
        /// Retrieves LagerplatzbuchungenChargenSet collection instance where matching by parameters.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="mandant">Mandant field.</param>
        /// <returns>LagerplatzbuchungenChargenSet instance.</returns>
        public static LagerplatzbuchungenChargenSet Fetch(IEntityAdapter adapter, short mandant)
        {
            return Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Retrieves LagerplatzbuchungenChargenSet collection instance where matching by parameters.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="mandant">Mandant field.</param>
        /// /// <param name="uncommittedSnapshot">if set to <c>true</c> queries the fetch using uncommitted data snapshot.</param>
        /// <returns>LagerplatzbuchungenChargenSet instance.</returns>
        public static LagerplatzbuchungenChargenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            Renlarex.OfficeLine.Data.QueryParameterList _parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
            _parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Filters by Mandant only, so every batch booking of the company is loaded.
            _parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, _parameters);
        }

        /// <summary>
        /// Retrieves LagerplatzbuchungenChargenSet collection instance where matching by parameters.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="parameters">Fetch parameters.</param>
        /// <returns>LagerplatzbuchungenChargenSet instance.</returns>
        public static LagerplatzbuchungenChargenSet Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
        {
            return adapter.Fetch<LagerplatzbuchungenChargenSet>(parameters);
        }
        /// <summary>
        /// Finds the LagerplatzbuchungenChargenItem with given unique identifier.
        /// </summary>
        /// <param name="buchungsID">BuchungsID field.</param>
        /// <param name="mandant">Mandant field.</param>
        /// <param name="charge">Charge field.</param>
        /// <returns>Item or null if it could not be found from the set.</returns>
        public LagerplatzbuchungenChargenItem FindItem(int buchungsID, short mandant, string charge)
        {
            // Searches only the loaded items, not the database; returns null when none matches all
            // three fields.
            PredicatePropertyCollection _predicates = new PredicatePropertyCollection();
            _predicates.AddEquals("BuchungsID", buchungsID);
            _predicates.AddEquals("Mandant", mandant);
            _predicates.AddEquals("Charge", charge);
            return FindFirst(_predicates);
        }

        /// <summary>
        /// Retrieves a set of LagerplatzbuchungenChargenItems that match the query parameters.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="buchungsID">BuchungsID field.</param>
        /// <param name="mandant">Mandant field.</param>
        public static LagerplatzbuchungenChargenSet Fetch(IEntityAdapter adapter, int buchungsID, short mandant, bool uncommittedSnapshot)
        {
            // Loads all batches of one booking within the company.
            Renlarex.OfficeLine.Data.QueryParameterList _parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
            _parameters.UncommittedSnapshot = uncommittedSnapshot;
            _parameters.AddClauseParameter("BuchungsID", buchungsID);
            _parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, _parameters);
        }
        #endregion
    }
}
