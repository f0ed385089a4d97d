using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// LagerplaetzePermanenteIVSet Entity Collection.
    /// </summary>
    [Serializable]
    public class LagerplaetzePermanenteIVSet : EntitySet<LagerplaetzePermanenteIVItem>
    {
        /// <summary>
        /// Initializes a new instance of theLagerplaetzePermanenteIVSet class.
        /// </summary>
        public LagerplaetzePermanenteIVSet() { }

        public override Type EntityType
        {
            get { return typeof(LagerplaetzePermanenteIVItem); }
        }
        /// <summary>
        /// Retrieves a filtered LagerplaetzePermanenteIVSet collection.
        /// </summary>
        /// <param name="adapter">The entity adapter instance.</param>
        /// <param name="mandant">The mandant value.</param>
        /// <returns>A filled collection of LagerplaetzePermanenteIVItem instances.</returns>
        public static LagerplaetzePermanenteIVSet Fetch(IEntityAdapter adapter, Int16 mandant)
        {
            return LagerplaetzePermanenteIVSet.Fetch(adapter, mandant, false);
        }
        /// <summary>
        /// Retrieves a filtered LagerplaetzePermanenteIVSet collection.
        /// </summary>
        /// <param name="adapter">The entity adapter instance.</param>
        /// <param name="mandant">The mandant value.</param>
        /// <param name="uncommittedSnapshot">Read with uncommitted snapshot isolation level.</param>
        /// <returns>A filled collection of LagerplaetzePermanenteIVItem instances.</returns>
        public static LagerplaetzePermanenteIVSet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Only the tenant is filtered, so every bin-article pair of the tenant is loaded.
            parameters.AddClauseParameter("Mandant", mandant);
            return LagerplaetzePermanenteIVSet.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Retrieves a filtered LagerplaetzePermanenteIVSet collection.
        /// </summary>
        /// <param name="adapter">The entity adapter instance.</param>
        /// <param name="parameters">The parameters used for the query.</param>
        /// <returns>A filled collection of LagerplaetzePermanenteIVItem instances</returns>
        public static LagerplaetzePermanenteIVSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The set is filled in one adapter call using the given parameters.
            return adapter.Fetch<LagerplaetzePermanenteIVSet>(parameters);
        }

        /// <summary>
        /// Finds a <see cref="LagerplaetzePermanenteIVItem"/> instance in this collection.
        /// </summary>
        public LagerplaetzePermanenteIVItem FindItem(Int32 platzID, Int16 mandant, String artikelnummer, Int32 auspraegungID)
        {
            // Searches only the items already loaded in this set; the database is not queried.
            var collection = new PredicatePropertyCollection();
            collection.AddEquals("PlatzID", platzID);
            collection.AddEquals("Mandant", mandant);
            collection.AddEquals("Artikelnummer", artikelnummer);
            collection.AddEquals("AuspraegungID", auspraegungID);
            // Returns the first match, so if the set holds duplicates of a key only the earliest
            // one is seen.
            return FindFirst(collection);
        }
    }
}
