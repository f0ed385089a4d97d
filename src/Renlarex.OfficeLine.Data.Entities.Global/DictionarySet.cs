using System;
using System.Collections.Generic;
using System.Data.SqlTypes;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Global
{
    /// <summary>
    /// Entity set class implementation for entity 'DictionaryItem'
    /// </summary>
    [Serializable()]
    public class DictionarySet : EntitySet<DictionaryItem>
    {
        /// <summary>
        /// Initializes a new instance of the 'Dictionary'.
        /// </summary>
        public DictionarySet() { }

        /// <summary>
        /// Gets the entity type which is represented by an entity item of this entity set.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                // The set reports its item type so generic code can build DictionaryItem
                // instances.
                return typeof(DictionaryItem);
            }
        }

        #region Static stuff

        /// <summary>
        /// Fetches a list of entities that meet the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        public static DictionarySet Fetch(IEntityAdapter adapter)
        {
            // Listing defaults to a committed read.
            return Fetch(adapter, false);
        }

        /// <summary>
        /// Fetches a list of entities that meet the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="uncommittedSnapshot"></param>
        public static DictionarySet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            // No clause is added, so every language and every expression is loaded.
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches a list of entities that meet the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="parameters"></param>
        public static DictionarySet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The caller's parameters are passed straight through to the adapter.
            return adapter.Fetch<DictionarySet>(parameters);
        }

        #endregion

        #region Find-helpers

        /// <summary>
        /// Finds the entity item in the set identified by the specified primary key.
        /// </summary>
        public DictionaryItem FindItem(String language, String expression)
        {
            // A composite key needs a predicate collection, because the single-field FindFirst
            // overload cannot match two columns.
            PredicatePropertyCollection ppc = new PredicatePropertyCollection();
            // Both conditions must hold; the field names are literals that match the item's
            // constants.
            ppc.AddEquals("Language", language);
            ppc.AddEquals("Expression", expression);
            
            // The search covers only the loaded items and returns the first one matching both key
            // parts.
            return base.FindFirst(ppc);
        }

        #endregion
    }
}
