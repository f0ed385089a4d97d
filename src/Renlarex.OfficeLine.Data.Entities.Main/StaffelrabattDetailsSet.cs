using System;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Collection Class

	/// <summary>
	/// Contains a set of <see cref="StaffelrabattDetailsItem"/> objects. 
	/// </summary>
	[Serializable]
	public class StaffelrabattDetailsSet : EntitySet<StaffelrabattDetailsItem>
	{
		#region constructors

		/// <summary>
		/// Creates an empty <see cref="StaffelrabattDetailsSet"/>.
		/// </summary>
		public StaffelrabattDetailsSet() : base()
		{
		}

		#endregion

		#region overrides

		/// <summary>
		/// Gets the type of the entity that is managed by the set.
		/// </summary>
		public override System.Type EntityType
		{
			get
			{
				// This must stay in step with the generic argument of the base class.
				return typeof(StaffelrabattDetailsItem);
			}
		}

		#endregion

		#region fetch methods
	
		/// <summary>
		/// Runs a simple query based on the given parameters and returns 
		/// the result as a new set.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used to run the query.</param>
		/// <param name="mandant">Filter condition for the field [StaffelrabattDetails].[Mandant]</param>
		/// <returns>Returns a new <see cref="StaffelrabattDetailsSet"/> populated by the query result.</returns>
		public static StaffelrabattDetailsSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to reading committed data only.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Runs a simple query based on the given parameters and returns 
		/// the result as a new set.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used to run the query.</param>
		/// <param name="mandant">Filter condition for the field [StaffelrabattDetails].[Mandant]</param>
		/// <param name="uncommittedSnapshot">Defines, if uncommitted data have to be shown.</param>
		/// <returns>Returns a new <see cref="StaffelrabattDetailsSet"/> populated by the query result.</returns>
		public static StaffelrabattDetailsSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// This loads every tier row of the client, across all discount types.
			parameters.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Runs a parameterized query and returns the result as a new 
		/// set. The parameters are defined by the <see cref="QueryParameterList"/> object.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used to run the query.</param>
		/// <param name="parameters">Defines the <see cref="QueryParameterList"/> object with the query parameters.</param>
		/// <returns>Returns a new <see cref="StaffelrabattDetailsSet"/> populated by the query result.</returns>
		public static StaffelrabattDetailsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All set overloads end here.
			return adapter.Fetch<StaffelrabattDetailsSet>(parameters);
		}

		#endregion

		#region search and selection methods
		/// <summary>
		/// Finds an item that has a unique combination in fields [StaffelrabattDetails].[RabattID], [StaffelrabattDetails].[AbWert] and [StaffelrabattDetails].[Mandant]
		/// </summary>
		/// <param name="rabattID">The value to search for in field [StaffelrabattDetails].[RabattID]</param>
		/// <param name="abWert">The value to search for in field [StaffelrabattDetails].[AbWert]</param>
		/// <param name="mandant">The value to search for in field [StaffelrabattDetails].[Mandant]</param>
		/// <returns>Returns the matching <see cref="StaffelrabattDetailsItem"/>, otherwise null.</returns>
		public StaffelrabattDetailsItem FindItem(int rabattID, decimal abWert, short mandant)
		{
			// This searches the loaded items only, without a database round trip.
			PredicatePropertyCollection filters = new PredicatePropertyCollection();

			filters.AddEquals("RabattID", rabattID);
			// The decimal is compared by value, so 100 and 100.00 are equal here.
			filters.AddEquals("AbWert", abWert);
			filters.AddEquals("Mandant", mandant);

			// The result is null when no loaded tier matches.
			return this.FindFirst(filters);
		}
    /// <summary>
    /// Runs a simple query based on the given parameters and returns 
    /// the result as a new set.
    /// </summary>
    /// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used to run the query.</param>
    /// <param name="rabattID">Filter condition for the field [StaffelrabattDetails].[RabattID]</param>
    /// <param name="mandant">Filter condition for the field [StaffelrabattDetails].[Mandant]</param>
    /// <param name="uncommittedSnapshot">Defines, if uncommitted data have to be shown.</param>
    /// <returns>Returns a new <see cref="StaffelrabattDetailsSet"/> populated by the query result.</returns>
    public static StaffelrabattDetailsSet Fetch(IEntityAdapter adapter, int rabattID, short mandant, bool uncommittedSnapshot)
    {
      // This loads all tiers of one discount type for one client. The order of the rows is left to
      // the adapter unless it sorts them.
      QueryParameterList parameters = new QueryParameterList();
      parameters.UncommittedSnapshot = uncommittedSnapshot;
      parameters.AddClauseParameter("RabattID", rabattID);
      // RabattID and Mandant together narrow the result to one discount type. Without Mandant,
      // tiers of other clients sharing the same RabattID would be included.
      parameters.AddClauseParameter("Mandant", mandant);

      return Fetch(adapter, parameters);
    }
	
		#endregion

	}
	#endregion
}

#pragma warning restore 1591
