using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// LagerplatzbestaendeChargenSet Entity Collection.
    /// </summary>
    [Serializable]
    public class LagerplatzbestaendeChargenSet : EntitySet<LagerplatzbestaendeChargenItem>
    {
        /// <summary>
        /// Initializes a new instance of theLagerplatzbestaendeChargenSet class.
        /// </summary>
        public LagerplatzbestaendeChargenSet() { }

        public override Type EntityType
        {
            get { return typeof(LagerplatzbestaendeChargenItem); }
        }
        /// <summary>
        /// Retrieves a filtered LagerplatzbestaendeChargenSet collection.
        /// </summary>
        /// <param name="adapter">The entity adapter instance.</param>
        /// <param name="mandant">The mandant value.</param>
        /// <returns>A filled collection of LagerplatzbestaendeChargenItem instances.</returns>
        public static LagerplatzbestaendeChargenSet Fetch(IEntityAdapter adapter, Int16 mandant)
        {
            return LagerplatzbestaendeChargenSet.Fetch(adapter, mandant, false);
        }
        /// <summary>
        /// Retrieves a filtered LagerplatzbestaendeChargenSet collection.
        /// </summary>
        /// <param name="adapter">The entity adapter instance.</param>
        /// <param name="mandant">The mandant value.</param>
        /// <param name="uncommittedSnapshot">Read with uncommitted snapshot isolation level.</param>
        /// <returns>A filled collection of LagerplatzbestaendeChargenItem instances.</returns>
        public static LagerplatzbestaendeChargenSet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Filters only by tenant, so all batch rows of all stock records are loaded.
            parameters.AddClauseParameter("Mandant", mandant);
            return LagerplatzbestaendeChargenSet.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Retrieves a filtered LagerplatzbestaendeChargenSet collection.
        /// </summary>
        /// <param name="adapter">The entity adapter instance.</param>
        /// <param name="parameters">The parameters used for the query.</param>
        /// <returns>A filled collection of LagerplatzbestaendeChargenItem instances</returns>
        public static LagerplatzbestaendeChargenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<LagerplatzbestaendeChargenSet>(parameters);
        }

        /// <summary>
        /// Finds a <see cref="LagerplatzbestaendeChargenItem"/> instance in this collection.
        /// </summary>
        public LagerplatzbestaendeChargenItem FindItem(Int32 bestandsID, Int16 mandant, String charge)
        {
            // Looks only in the loaded set, matching the full three-part key.
            var collection = new PredicatePropertyCollection();
            collection.AddEquals("BestandsID", bestandsID);
            collection.AddEquals("Mandant", mandant);
            collection.AddEquals("Charge", charge);
            // Returns only the first match for the key.
            return FindFirst(collection);
        }
        /// <summary>
        /// Retrieves a filtered LagerplatzbestaendeChargenSet collection.
        /// </summary>
        /// <param name="adapter">The entity adapter instance.</param>
        /// <param name="bestandsID">The bestandsID value.</param>
        /// <param name="mandant">The mandant value.</param>
        /// <param name="uncommittedSnapshot">Read with uncommitted snapshot isolation level.</param>
        /// <returns>A filled collection of LagerplatzbestaendeChargenItem instances.</returns>
        public static LagerplatzbestaendeChargenSet Fetch(IEntityAdapter adapter, Int32 bestandsID, Int16 mandant, Boolean uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Loads every batch of one stock record within the tenant.
            parameters.AddClauseParameter("BestandsID", bestandsID);
            parameters.AddClauseParameter("Mandant", mandant);
            return LagerplatzbestaendeChargenSet.Fetch(adapter, parameters);

        }
    }
}
