using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// LagerplaetzeSet Entity Collection.
    /// </summary>
    [Serializable]
    public class LagerplaetzeSet : EntitySet<LagerplaetzeItem>
    {
        /// <summary>
        /// Initializes a new instance of theLagerplaetzeSet class.
        /// </summary>
        public LagerplaetzeSet() { }

        public override Type EntityType
        {
            get { return typeof(LagerplaetzeItem); }
        }
        /// <summary>
        /// Retrieves a filtered LagerplaetzeSet collection.
        /// </summary>
        /// <param name="adapter">The entity adapter instance.</param>
        /// <param name="mandant">The mandant value.</param>
        /// <returns>A filled collection of LagerplaetzeItem instances.</returns>
        public static LagerplaetzeSet Fetch(IEntityAdapter adapter, Int16 mandant)
        {
            // The default read does not use the uncommitted snapshot.
            return LagerplaetzeSet.Fetch(adapter, mandant, false);
        }
        /// <summary>
        /// Retrieves a filtered LagerplaetzeSet collection.
        /// </summary>
        /// <param name="adapter">The entity adapter instance.</param>
        /// <param name="mandant">The mandant value.</param>
        /// <param name="uncommittedSnapshot">Read with uncommitted snapshot isolation level.</param>
        /// <returns>A filled collection of LagerplaetzeItem instances.</returns>
        public static LagerplaetzeSet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot )
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Only the tenant is filtered, so this loads every bin the tenant has.
            parameters.AddClauseParameter("Mandant", mandant);
            return LagerplaetzeSet.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Retrieves a filtered LagerplaetzeSet collection.
        /// </summary>
        /// <param name="adapter">The entity adapter instance.</param>
        /// <param name="parameters">The parameters used for the query.</param>
        /// <returns>A filled collection of LagerplaetzeItem instances</returns>
        public static LagerplaetzeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<LagerplaetzeSet>(parameters);
        }

        /// <summary>
        /// Finds a <see cref="LagerplaetzeItem"/> instance in this collection.
        /// </summary>
        public LagerplaetzeItem FindItem(Int32 platzID, Int16 mandant)
        {
            // Searches only the loaded items and never the database; an item that was not fetched
            // will not be found.
            var collection = new PredicatePropertyCollection();
            collection.AddEquals("PlatzID", platzID);
            collection.AddEquals("Mandant", mandant);
            // The cast is safe only because the set holds LagerplaetzeItem entries.
            return FindFirst(collection);
        }
        /// <summary>
        /// Retrieves a filtered LagerplaetzeSet collection.
        /// </summary>
        /// <param name="adapter">The entity adapter instance.</param>
        /// <param name="mandant">The mandant value.</param>
        /// <param name="lagerkennung">The lagerkennung value.</param>
        /// <param name="uncommittedSnapshot">Read with uncommitted snapshot isolation level.</param>
        /// <returns>A filled collection of LagerplaetzeItem instances.</returns>
        public static LagerplaetzeSet Fetch(IEntityAdapter adapter, Int16 mandant, String lagerkennung, Boolean uncommittedSnapshot)
        {
            // This overload has no default for the snapshot flag, so callers must always pass it.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter("Mandant", mandant);
            // Filters by storage identifier within the tenant; how a null lagerkennung is handled
            // depends on the query parameters.
            parameters.AddClauseParameter("Lagerkennung", lagerkennung);
            return LagerplaetzeSet.Fetch(adapter, parameters);

        }
    }
}
