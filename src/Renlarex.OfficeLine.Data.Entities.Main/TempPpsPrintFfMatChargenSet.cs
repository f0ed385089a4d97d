#region Using directives

using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

#endregion


// Entity implements concurrency by "Optimistic Concurrency Control"

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Loaded collection of material batch lines, searched in memory.
	/// </summary>
	[Serializable()]
	public class TempPpsPrintFfMatChargenSet : EntitySet<TempPpsPrintFfMatChargenItem>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsPrintFfMatChargenSet"/> class.
		/// </summary>
		public TempPpsPrintFfMatChargenSet()
		{
		}
		public override Type EntityType
        {
            get
            {
            	return typeof(TempPpsPrintFfMatChargenItem);
            }
        }

		#region Creation/Fetching


		/// <summary>
		/// Fetches entities from the data store using the specified adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <returns>A new, filled set.</returns>
		public static TempPpsPrintFfMatChargenSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Fetches entities from the data store using the specified adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="uncommittedSnapshot">Whether to fetch the uncommitted snapshot.</param>
		/// <returns>A new, filled set.</returns>
		public static TempPpsPrintFfMatChargenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// With no filter this loads every batch line in the table.
			return Fetch(adapter, queryParameters);
		}
		
		/// <summary>
		/// Fetches entities from the data store using the specified adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="parameters">The parameters that specify which entities should be loaded.</param>
		/// <returns>A new, filled set.</returns>
		public static TempPpsPrintFfMatChargenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsPrintFfMatChargenSet>(parameters);
		}
		#endregion

		#region Searching

		/// <summary>
		/// Finds the specific item in this set.
		/// </summary>
		/// <param name="connID">The primary key.</param>
		/// <param name="id">The primary key.</param>
		/// <returns>The item, if it was found, otherwise null.</returns>
		public TempPpsPrintFfMatChargenItem FindItem(int connID, int id)
		{
			PredicatePropertyCollection predicate = new PredicatePropertyCollection();
			predicate.AddEquals("ConnID", connID);
			predicate.AddEquals("Id", id);
			// Searches only the loaded rows and needs a match on ConnID and on Id; returns null if
			// nothing matches.
			return FindFirst(predicate);
		}
		#endregion
	}
}
