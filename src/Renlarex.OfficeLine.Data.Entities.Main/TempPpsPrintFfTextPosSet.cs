using System;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.CompilerServices;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    #region Entity: TempPpsPrintFfTextPosSet
    /// <summary>
    /// Represents a collection (<see cref="TempPpsPrintFfTextPosSet">TempPpsPrintFfTextPosSet</see>) of <see cref="TempPpsPrintFfTextPosItem">TempPpsPrintFfTextPosItem</see> entity items.
    /// </summary>
    [Serializable()]
    public class TempPpsPrintFfTextPosSet : EntitySet<TempPpsPrintFfTextPosItem>
    {
        #region Constructors and Destructors

        /// <summary>
        /// Initializes a new instance of the <see cref="TempPpsPrintFfTextPosSet">TempPpsPrintFfTextPosSet</see> class.
        /// </summary>
        public TempPpsPrintFfTextPosSet()
        {

        }
        #endregion

        #region Framework Overrides
        /// <summary>
        /// Returns the primary entity type this set represents
        /// </summary>
        /// <value></value>
        /// <returns>The primary entity type this set represents.</returns>
        /// <remarks>This is used primarily for loading localized strings</remarks>
		public override System.Type EntityType
		{
			get
			{
				// The set reports the item type, not its own type, so localized strings resolve
				// the same way for item and collection.
				return typeof(TempPpsPrintFfTextPosItem);
			}
		}
		#endregion

        #region Public Methods

        /// <summary>
        /// Fetches the entity with the specified criteria.
        /// </summary>
        /// <param name="adapter">The table adapter to use</param>
        /// <returns>A <see cref="TempPpsPrintFfTextPosSet">TempPpsPrintFfTextPosSet</see> instance.</returns>
        public static TempPpsPrintFfTextPosSet Fetch(IEntityAdapter adapter)
        {
            // The parameterless overload reads committed rows only; pass true to the next overload
            // to include uncommitted ones.
            return Fetch(adapter, false);
        }
        /// <summary>
        /// Fetches the entity with the specified criteria.
        /// </summary>
        /// <param name="adapter">The table adapter to use</param>
        /// <param name="uncommittedSnapshot">If true, fetch the snapshot from the RDBMS</param>
        /// <returns>A <see cref="TempPpsPrintFfTextPosSet">TempPpsPrintFfTextPosSet</see> instance.</returns>
        public static TempPpsPrintFfTextPosSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            // No clause parameters are added, so every row of the table is fetched, for all
            // connections and not only the current one.
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return Fetch(adapter, parameters);
        }
        /// <summary>
        /// Fetches a <see cref="TempPpsPrintFfTextPosSet">TempPpsPrintFfTextPosSet</see>.
        /// </summary>
        /// <param name="adapter">The table adapter to use</param>
        /// <param name="parameters">The query parameters to use</param>
        /// <returns>The TempPpsPrintFfTextPosSet collection.</returns>
        public static TempPpsPrintFfTextPosSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
			// Callers that want only one connection's rows should pass a QueryParameterList with a
			// ConnID clause to this overload.
			return adapter.Fetch<TempPpsPrintFfTextPosSet>(parameters);
        }

        /// <summary>
        /// Finds the item equal to the primary key(s)
        /// </summary>
        /// <param name="connID">The ConnID</param>
        /// <param name="id">The Id</param>
        /// <returns>A value representing a record from the database.  If not found, the value is null.</returns>
        public TempPpsPrintFfTextPosItem FindItem(int connID, int id)
        {
            // This search runs only over items already loaded into the set and does not query the
            // database.
            PredicatePropertyCollection propertyCollection = new PredicatePropertyCollection();
            // The field names are written as literals here rather than through the item constants,
            // so renaming a field means updating both places.
            propertyCollection.AddEquals("ConnID", connID);
            propertyCollection.AddEquals("Id", id);
            // Returns the first match or null; since ConnID and Id form the key, at most one
            // loaded item should match.
            return FindFirst(propertyCollection);
        }
		#endregion
    }
	#endregion
}
