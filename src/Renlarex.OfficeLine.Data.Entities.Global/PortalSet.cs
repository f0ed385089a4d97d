using System;
using System.Data.SqlTypes;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Global
{
    /// <summary>
    /// Entity set class implementation for entity 'PortalItem'
    /// </summary>
    [Serializable()]
    public class PortalSet : EntitySet<PortalItem>
    {
        /// <summary>
        /// Initializes a new instance of the 'Portal'.
        /// </summary>
        public PortalSet() { }

        /// <summary>
        /// Gets the entity type which is represented by an entity item of this entity set.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                // The set reports its item type so generic code can build PortalItem instances.
                return typeof(PortalItem);
            }
        }

        #region Static stuff

        /// <summary>
        /// Fetches a list of entities that meet the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        public static PortalSet Fetch(IEntityAdapter adapter)
        {
            // Listing defaults to a committed read.
            return Fetch(adapter, false);
        }

        /// <summary>
        /// Fetches a list of entities that meet the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="uncommittedSnapshot"></param>
        public static PortalSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            // No clause is added, so every setting is loaded.
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches a list of entities that meet the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="parameters"></param>
        public static PortalSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The caller's parameters are passed straight through to the adapter.
            return adapter.Fetch<PortalSet>(parameters);
        }

        #endregion

        #region Find-helpers

        /// <summary>
        /// Finds the entity item in the set identified by the specified primary key.
        /// </summary>
        public PortalItem FindItem(String property)
        {
            // The lookup searches only the loaded settings, by the Property literal.
            return base.FindFirst("Property", property);
        }

        #endregion
    }
}
