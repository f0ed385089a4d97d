using System;
using System.Data.SqlTypes;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Global
{
    /// <summary>
    /// Entity set class implementation for entity 'IntrastatWarenItem'
    /// </summary>
    [Serializable()]
    public class IntrastatWarenSet : EntitySet<IntrastatWarenItem>
    {
        /// <summary>
        /// Initializes a new instance of the 'IntrastatWaren'.
        /// </summary>
        public IntrastatWarenSet() { }

        /// <summary>
        /// Gets the entity type which is represented by an entity item of this entity set.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                // The set reports its item type so generic code can build the correct items.
                return typeof(IntrastatWarenItem);
            }
        }

        #region Static stuff

        /// <summary>
        /// Fetches a list of entities that meet the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        public static IntrastatWarenSet Fetch(IEntityAdapter adapter)
        {
            // Listing defaults to a committed read.
            return Fetch(adapter, false);
        }

        /// <summary>
        /// Fetches a list of entities that meet the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="uncommittedSnapshot"></param>
        public static IntrastatWarenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            // No clause is added, so the whole goods list is loaded.
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches a list of entities that meet the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="parameters"></param>
        public static IntrastatWarenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The caller's parameters are passed straight through to the adapter.
            return adapter.Fetch<IntrastatWarenSet>(parameters);
        }

        #endregion

        #region Find-helpers

        /// <summary>
        /// Finds the entity item in the set identified by the specified primary key.
        /// </summary>
        public IntrastatWarenItem FindItem(Int32 lfdNr)
        {
            // The literal must stay lowercase "lfdNr" to match the field identifier; the search
            // runs only over loaded items.
            return base.FindFirst("lfdNr", lfdNr);
        }

        #endregion
    }
}
