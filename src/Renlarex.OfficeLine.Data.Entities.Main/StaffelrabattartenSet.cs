using System;
using Renlarex. OfficeLine.Data.Entities;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Collection Class

	/// <summary>
	/// Contains a set of <see cref="StaffelrabattartenItem"/> objects. 
	/// </summary>
	[Serializable]
	public class StaffelrabattartenSet : EntitySet<StaffelrabattartenItem>
	{
		#region constructors

		/// <summary>
		/// Creates an empty <see cref="StaffelrabattartenSet"/>.
		/// </summary>
		public StaffelrabattartenSet() : base()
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
				// The set reports its element type here, so this must stay in step with the
				// generic argument of the base class.
				return typeof(StaffelrabattartenItem);
			}
		}

		#endregion

		#region fetch methods
	
		/// <summary>
		/// Runs a simple query based on the given parameters and returns 
		/// the result as a new set.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used to run the query.</param>
		/// <param name="mandant">Filter condition for the field [Staffelrabattarten].[Mandant]</param>
		/// <returns>Returns a new <see cref="StaffelrabattartenSet"/> populated by the query result.</returns>
		public static StaffelrabattartenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to reading committed data only. Pass true through the overload below to
			// include uncommitted changes.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Runs a simple query based on the given parameters and returns 
		/// the result as a new set.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used to run the query.</param>
		/// <param name="mandant">Filter condition for the field [Staffelrabattarten].[Mandant]</param>
		/// <param name="uncommittedSnapshot">Defines, if uncommitted data have to be shown.</param>
		/// <returns>Returns a new <see cref="StaffelrabattartenSet"/> populated by the query result.</returns>
		public static StaffelrabattartenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The clause name must match the column name exactly, because the adapter builds its
			// filter from this string.
			parameters.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Runs a parameterized query and returns the result as a new 
		/// set. The parameters are defined by the <see cref="QueryParameterList"/> object.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used to run the query.</param>
		/// <param name="parameters">Defines the <see cref="QueryParameterList"/> object with the query parameters.</param>
		/// <returns>Returns a new <see cref="StaffelrabattartenSet"/> populated by the query result.</returns>
		public static StaffelrabattartenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Every overload ends here, so a change to how the set is loaded belongs in this one
			// place.
			return adapter.Fetch<StaffelrabattartenSet>(parameters);
		}

		#endregion

		#region search and selection methods
		/// <summary>
		/// Finds an item that has a unique combination in fields [Staffelrabattarten].[RabattID] and [Staffelrabattarten].[Mandant]
		/// </summary>
		/// <param name="rabattID">The value to search for in field [Staffelrabattarten].[RabattID]</param>
		/// <param name="mandant">The value to search for in field [Staffelrabattarten].[Mandant]</param>
		/// <returns>Returns the matching <see cref="StaffelrabattartenItem"/>, otherwise null.</returns>
		public StaffelrabattartenItem FindItem(int rabattID, short mandant)
		{
			// This searches the items already loaded in this set and does not query the database.
			// It returns null when the set was fetched for another client or filtered differently.
			PredicatePropertyCollection filters = new PredicatePropertyCollection();

			filters.AddEquals("RabattID", rabattID);
			filters.AddEquals("Mandant", mandant);

			// The cast is valid because the set holds only StaffelrabattartenItem objects. When
			// several items match, FindFirst decides which one is returned.
			return this.FindFirst(filters);
		}
	
		#endregion

	}
	#endregion
}

#pragma warning restore 1591
