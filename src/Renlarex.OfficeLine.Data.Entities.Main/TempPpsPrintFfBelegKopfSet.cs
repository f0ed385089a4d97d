#region Using directives

using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

#endregion


// Entity implements concurrency by "Optimistic Concurrency Control"

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Loaded collection of header rows; search is done in memory over what was fetched.
	/// </summary>
	[Serializable()]
	public class TempPpsPrintFfBelegKopfSet : EntitySet<TempPpsPrintFfBelegKopfItem>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsPrintFfBelegKopfSet"/> class.
		/// </summary>
		public TempPpsPrintFfBelegKopfSet()
		{
		}
		public override Type EntityType
        {
            get
            {
            	// Must name the item type, not the set, so the adapter builds
            	// TempPpsPrintFfBelegKopfItem rows.
            	return typeof(TempPpsPrintFfBelegKopfItem);
            }
        }

		#region Creation/Fetching


		/// <summary>
		/// Fetches entities from the data store using the specified adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <returns>A new, filled set.</returns>
		public static TempPpsPrintFfBelegKopfSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Fetches entities from the data store using the specified adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="uncommittedSnapshot">Whether to fetch the uncommitted snapshot.</param>
		/// <returns>A new, filled set.</returns>
		public static TempPpsPrintFfBelegKopfSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// No clause parameters are added, so this loads every header row in the table.
			return Fetch(adapter, queryParameters);
		}
		
		/// <summary>
		/// Fetches entities from the data store using the specified adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="parameters">The parameters that specify which entities should be loaded.</param>
		/// <returns>A new, filled set.</returns>
		public static TempPpsPrintFfBelegKopfSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsPrintFfBelegKopfSet>(parameters);
		}
		#endregion

		#region Searching

		/// <summary>
		/// Finds the specific item in this set.
		/// </summary>
		/// <param name="connID">The primary key.</param>
		/// <returns>The item, if it was found, otherwise null.</returns>
		public TempPpsPrintFfBelegKopfItem FindItem(int connID)
		{
			// Searches only the rows already loaded, with no database access, and returns null
			// when the ConnID is not among them.
			return this.FindFirst("ConnID", connID);
		}
		#endregion
	}
}
