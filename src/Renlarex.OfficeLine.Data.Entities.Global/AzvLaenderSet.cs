using System;
using System.Data.SqlTypes;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Global
{
    /// <summary>
    /// Entity set class implementation for entity 'AzvLaenderItem'
    /// </summary>
    [Serializable()]
    public class AzvLaenderSet : EntitySet<AzvLaenderItem>
    {
        /// <summary>
        /// Initializes a new instance of the 'AzvLaender'.
        /// </summary>
        public AzvLaenderSet() { }

        /// <summary>
        /// Gets the entity type which is represented by an entity item of this entity set.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                // The set reports its item type so that generic code can create AzvLaenderItem
                // instances.
                return typeof(AzvLaenderItem);
            }
        }

        #region Static stuff

        /// <summary>
        /// Fetches a list of entities that meet the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        public static AzvLaenderSet Fetch(IEntityAdapter adapter)
        {
            // Listing defaults to a committed read.
            return Fetch(adapter, false);
        }

        /// <summary>
        /// Fetches a list of entities that meet the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="uncommittedSnapshot"></param>
        public static AzvLaenderSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            // No clause is added, so the whole table is returned.
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches a list of entities that meet the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="parameters"></param>
        public static AzvLaenderSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The caller's parameters are passed through unchanged to the adapter.
            return adapter.Fetch<AzvLaenderSet>(parameters);
        }

        #endregion

        #region Find-helpers

        /// <summary>
        /// Finds the entity item in the set identified by the specified primary key.
        /// </summary>
        public AzvLaenderItem FindItem(String landCode)
        {
            // The lookup searches only the items already in memory, by the LandCode literal.
            return base.FindFirst("LandCode", landCode);
        }

        #endregion
    }
}
