using System;
using System.Data.SqlTypes;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Global
{
    /// <summary>
    /// Entity set class implementation for entity 'AzvKennzahlenItem'
    /// </summary>
    [Serializable()]
    public class AzvKennzahlenSet : EntitySet<AzvKennzahlenItem>
    {
        /// <summary>
        /// Initializes a new instance of the 'AzvKennzahlen'.
        /// </summary>
        public AzvKennzahlenSet() { }

        /// <summary>
        /// Gets the entity type which is represented by an entity item of this entity set.
        /// </summary>
        public override Type EntityType
        {
            // The set reports its item type, not its own type, so generic code can build the
            // correct items.
            get
            {
                return typeof(AzvKennzahlenItem);
            }
        }

        #region Static stuff

        /// <summary>
        /// Fetches a list of entities that meet the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        public static AzvKennzahlenSet Fetch(IEntityAdapter adapter)
        {
            // Loading the whole table defaults to a committed read.
            return Fetch(adapter, false);
        }

        /// <summary>
        /// Fetches a list of entities that meet the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="uncommittedSnapshot"></param>
        public static AzvKennzahlenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            // No clause parameters are added, so every row of the table is returned.
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches a list of entities that meet the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="parameters"></param>
        public static AzvKennzahlenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The caller can pass its own clause or sort parameters through this overload.
            return adapter.Fetch<AzvKennzahlenSet>(parameters);
        }

        #endregion

        #region Find-helpers

        /// <summary>
        /// Finds the entity item in the set identified by the specified primary key.
        /// </summary>
        public AzvKennzahlenItem FindItem(String kennzahl)
        {
            // The search runs only over items already loaded in this set, with no database round
            // trip; the field name is given as a literal rather than the item's constant.
            return base.FindFirst("Kennzahl", kennzahl);
        }

        #endregion
    }
}
