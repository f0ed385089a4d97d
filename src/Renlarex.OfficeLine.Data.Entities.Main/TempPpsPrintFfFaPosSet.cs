#region Using directives

using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

#endregion


// Entity implements concurrency by "Optimistic Concurrency Control"

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Loaded collection of production-order positions, searched in memory by the compound key.
	/// </summary>
	[Serializable()]
	public class TempPpsPrintFfFaPosSet : EntitySet<TempPpsPrintFfFaPosItem>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsPrintFfFaPosSet"/> class.
		/// </summary>
		public TempPpsPrintFfFaPosSet()
		{
		}
		public override Type EntityType
        {
            get
            {
            	return typeof(TempPpsPrintFfFaPosItem);
            }
        }

		#region Creation/Fetching


		/// <summary>
		/// Fetches entities from the data store using the specified adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <returns>A new, filled set.</returns>
		public static TempPpsPrintFfFaPosSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Fetches entities from the data store using the specified adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="uncommittedSnapshot">Whether to fetch the uncommitted snapshot.</param>
		/// <returns>A new, filled set.</returns>
		public static TempPpsPrintFfFaPosSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// With no clause parameters this loads every position row.
			return Fetch(adapter, queryParameters);
		}
		
		/// <summary>
		/// Fetches entities from the data store using the specified adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="parameters">The parameters that specify which entities should be loaded.</param>
		/// <returns>A new, filled set.</returns>
		public static TempPpsPrintFfFaPosSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsPrintFfFaPosSet>(parameters);
		}
		#endregion

		#region Searching

		/// <summary>
		/// Finds the specific item in this set.
		/// </summary>
		/// <param name="connID">The primary key.</param>
		/// <param name="id">The primary key.</param>
		/// <returns>The item, if it was found, otherwise null.</returns>
		public TempPpsPrintFfFaPosItem FindItem(int connID, int id)
		{
			// Both key parts go into one predicate, so the search needs a match on ConnID and on
			// Id at once.
			PredicatePropertyCollection predicate = new PredicatePropertyCollection();
			predicate.AddEquals("ConnID", connID);
			predicate.AddEquals("Id", id);
			// Searches only loaded rows and returns null when no row matches both key parts.
			return FindFirst(predicate);
		}
		#endregion
	}
}
