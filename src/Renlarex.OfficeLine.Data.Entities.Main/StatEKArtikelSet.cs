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
	/// Contains a set of <see cref="StatEKArtikelItem"/> objects. 
	/// </summary>
	[Serializable]
	public class StatEKArtikelSet : EntitySet<StatEKArtikelItem>
	{
		#region constructors

		/// <summary>
		/// Creates an empty <see cref="StatEKArtikelSet"/>.
		/// </summary>
		public StatEKArtikelSet() : base()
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
				return typeof(StatEKArtikelItem);
			}
		}

		#endregion

		#region fetch methods
	
		/// <summary>
		/// Runs a simple query based on the given parameters and returns 
		/// the result as a new set.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used to run the query.</param>
		/// <param name="mandant">Filter condition for the field [StatEKArtikel].[Mandant]</param>
		/// <returns>Returns a new <see cref="StatEKArtikelSet"/> populated by the query result.</returns>
		public static StatEKArtikelSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to reading committed data only.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Runs a simple query based on the given parameters and returns 
		/// the result as a new set.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used to run the query.</param>
		/// <param name="mandant">Filter condition for the field [StatEKArtikel].[Mandant]</param>
		/// <param name="uncommittedSnapshot">Defines, if uncommitted data have to be shown.</param>
		/// <returns>Returns a new <see cref="StatEKArtikelSet"/> populated by the query result.</returns>
		public static StatEKArtikelSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// This loads every article statistics row of the client for every period, which can be
			// a large result. Narrow it with the QueryParameterList overload.
			parameters.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Runs a parameterized query and returns the result as a new 
		/// set. The parameters are defined by the <see cref="QueryParameterList"/> object.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used to run the query.</param>
		/// <param name="parameters">Defines the <see cref="QueryParameterList"/> object with the query parameters.</param>
		/// <returns>Returns a new <see cref="StatEKArtikelSet"/> populated by the query result.</returns>
		public static StatEKArtikelSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All set overloads end here.
			return adapter.Fetch<StatEKArtikelSet>(parameters);
		}

		#endregion

		#region search and selection methods
		/// <summary>
		/// Finds an item that has a unique combination in fields [StatEKArtikel].[Artikel], [StatEKArtikel].[Periode], [StatEKArtikel].[Mandant] and [StatEKArtikel].[AuspraegungID]
		/// </summary>
		/// <param name="artikel">The value to search for in field [StatEKArtikel].[Artikel]</param>
		/// <param name="periode">The value to search for in field [StatEKArtikel].[Periode]</param>
		/// <param name="mandant">The value to search for in field [StatEKArtikel].[Mandant]</param>
		/// <param name="auspraegungID">The value to search for in field [StatEKArtikel].[AuspraegungID]</param>
		/// <returns>Returns the matching <see cref="StatEKArtikelItem"/>, otherwise null.</returns>
		public StatEKArtikelItem FindItem(string artikel, int periode, short mandant, int auspraegungID)
		{
			// This searches the loaded items only, without a database round trip.
			PredicatePropertyCollection filters = new PredicatePropertyCollection();

			filters.AddEquals("Artikel", artikel);
			filters.AddEquals("Periode", periode);
			filters.AddEquals("Mandant", mandant);
			filters.AddEquals("AuspraegungID", auspraegungID);

			// The result is null when no loaded item matches all four key values.
			return this.FindFirst(filters);
		}
	
		#endregion

	}
	#endregion
}

#pragma warning restore 1591
