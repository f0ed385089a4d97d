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
	/// Contains a set of <see cref="StapeldruckInfoItem"/> objects. 
	/// </summary>
	[Serializable]
	public class StapeldruckInfoSet : EntitySet<StapeldruckInfoItem>
	{
		#region constructors

		/// <summary>
		/// Creates an empty <see cref="StapeldruckInfoSet"/>.
		/// </summary>
		public StapeldruckInfoSet() : base()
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
				return typeof(StapeldruckInfoItem);
			}
		}

		#endregion

		#region fetch methods
	
		/// <summary>
		/// Runs a simple query based on the given parameters and returns 
		/// the result as a new set.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used to run the query.</param>
		/// <param name="mandant">Filter condition for the field [StapeldruckInfo].[Mandant]</param>
		/// <returns>Returns a new <see cref="StapeldruckInfoSet"/> populated by the query result.</returns>
		public static StapeldruckInfoSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to reading committed data only.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Runs a simple query based on the given parameters and returns 
		/// the result as a new set.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used to run the query.</param>
		/// <param name="mandant">Filter condition for the field [StapeldruckInfo].[Mandant]</param>
		/// <param name="uncommittedSnapshot">Defines, if uncommitted data have to be shown.</param>
		/// <returns>Returns a new <see cref="StapeldruckInfoSet"/> populated by the query result.</returns>
		public static StapeldruckInfoSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// This loads every batch print row of the client, from all batches.
			parameters.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Runs a parameterized query and returns the result as a new 
		/// set. The parameters are defined by the <see cref="QueryParameterList"/> object.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used to run the query.</param>
		/// <param name="parameters">Defines the <see cref="QueryParameterList"/> object with the query parameters.</param>
		/// <returns>Returns a new <see cref="StapeldruckInfoSet"/> populated by the query result.</returns>
		public static StapeldruckInfoSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All set overloads end here.
			return adapter.Fetch<StapeldruckInfoSet>(parameters);
		}

		#endregion

		#region search and selection methods
		/// <summary>
		/// Finds an item that has a unique combination in fields [StapeldruckInfo].[Stapelkennung], [StapeldruckInfo].[Mandant], [StapeldruckInfo].[BelID] and [StapeldruckInfo].[Typ]
		/// </summary>
		/// <param name="stapelkennung">The value to search for in field [StapeldruckInfo].[Stapelkennung]</param>
		/// <param name="mandant">The value to search for in field [StapeldruckInfo].[Mandant]</param>
		/// <param name="belID">The value to search for in field [StapeldruckInfo].[BelID]</param>
		/// <param name="typ">The value to search for in field [StapeldruckInfo].[Typ]</param>
		/// <returns>Returns the matching <see cref="StapeldruckInfoItem"/>, otherwise null.</returns>
		public StapeldruckInfoItem FindItem(string stapelkennung, short mandant, int belID, short typ)
		{
			// This searches the loaded items only. The string key is compared as given, so case
			// and trailing spaces count.
			PredicatePropertyCollection filters = new PredicatePropertyCollection();

			filters.AddEquals("Stapelkennung", stapelkennung);
			filters.AddEquals("Mandant", mandant);
			filters.AddEquals("BelID", belID);
			filters.AddEquals("Typ", typ);

			// The result is null when no loaded item matches.
			return this.FindFirst(filters);
		}
	
		#endregion

	}
	#endregion
}

#pragma warning restore 1591
