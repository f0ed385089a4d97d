#region Using directives

using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

#endregion


// Entity implements concurrency by "Optimistic Concurrency Control"

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Loaded collection of main print positions.
	/// </summary>
	[Serializable()]
	public class TempPpsPrintFfMainSet : EntitySet<TempPpsPrintFfMainItem>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsPrintFfMainSet"/> class.
		/// </summary>
		public TempPpsPrintFfMainSet()
		{
		}
		public override Type EntityType
        {
            get
            {
            	return typeof(TempPpsPrintFfMainItem);
            }
        }

		#region Creation/Fetching


		/// <summary>
		/// Fetches entities from the data store using the specified adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <returns>A new, filled set.</returns>
		public static TempPpsPrintFfMainSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Fetches entities from the data store using the specified adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="uncommittedSnapshot">Whether to fetch the uncommitted snapshot.</param>
		/// <returns>A new, filled set.</returns>
		public static TempPpsPrintFfMainSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// No filter is added, so every row is loaded.
			return Fetch(adapter, queryParameters);
		}
		
		/// <summary>
		/// Fetches entities from the data store using the specified adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="parameters">The parameters that specify which entities should be loaded.</param>
		/// <returns>A new, filled set.</returns>
		public static TempPpsPrintFfMainSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsPrintFfMainSet>(parameters);
		}
		#endregion

		#region Searching

		/// <summary>
		/// Finds the specific item in this set.
		/// </summary>
		/// <param name="connID">The primary key.</param>
		/// <param name="id">The primary key.</param>
		/// <returns>The item, if it was found, otherwise null.</returns>
		public TempPpsPrintFfMainItem FindItem(int connID, int id)
		{
			PredicatePropertyCollection predicate = new PredicatePropertyCollection();
			predicate.AddEquals("ConnID", connID);
			predicate.AddEquals("Id", id);
			// In-memory search over loaded rows that needs a match on ConnID and on Id; returns
			// null if none matches.
			return FindFirst(predicate);
		}
		#endregion
	}
}
