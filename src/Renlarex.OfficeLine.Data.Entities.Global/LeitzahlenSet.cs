using System;
using System.Data.SqlTypes;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Global
{
    /// <summary>
    /// Entity set class implementation for entity 'LeitzahlenItem'
    /// </summary>
    [Serializable()]
    public class LeitzahlenSet : EntitySet<LeitzahlenItem>
    {
        /// <summary>
        /// Initializes a new instance of the 'Leitzahlen'.
        /// </summary>
        public LeitzahlenSet() { }

        /// <summary>
        /// Gets the entity type which is represented by an entity item of this entity set.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                // The set reports its item type so generic code can build the correct items.
                return typeof(LeitzahlenItem);
            }
        }

        #region Static stuff

        /// <summary>
        /// Fetches a list of entities that meet the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        public static LeitzahlenSet Fetch(IEntityAdapter adapter)
        {
            // Listing defaults to a committed read.
            return Fetch(adapter, false);
        }

        /// <summary>
        /// Fetches a list of entities that meet the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="uncommittedSnapshot"></param>
        public static LeitzahlenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            // No clause is added, so every routing code for every country is loaded.
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches a list of entities that meet the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="parameters"></param>
        public static LeitzahlenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The caller's parameters are passed straight through to the adapter.
            return adapter.Fetch<LeitzahlenSet>(parameters);
        }

        #endregion

        #region Find-helpers

        /// <summary>
        /// Finds the entity item in the set identified by the specified primary key.
        /// </summary>
        public LeitzahlenItem FindItem(String land, Int16 verzeichnis, String leitzahl)
        {
            // The three-part key needs a predicate collection, because the single-field overload
            // cannot express it.
            PredicatePropertyCollection ppc = new PredicatePropertyCollection();
            ppc.AddEquals("Land", land);
            // The Int16 argument is compared with the loaded Int16 field, and all three conditions
            // must hold.
            ppc.AddEquals("Verzeichnis", verzeichnis);
            ppc.AddEquals("Leitzahl", leitzahl);
            
            // The search covers only the in-memory items and returns the first full-key match.
            return base.FindFirst(ppc);
        }

        #endregion
    }
}
