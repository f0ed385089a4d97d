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
	/// Contains a set of <see cref="StatEKArtikelgruppenItem"/> objects. 
	/// </summary>
	[Serializable]
	public class StatEKArtikelgruppenSet : EntitySet<StatEKArtikelgruppenItem>
	{
		#region constructors

		/// <summary>
		/// Creates an empty <see cref="StatEKArtikelgruppenSet"/>.
		/// </summary>
		public StatEKArtikelgruppenSet() : base()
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
				return typeof(StatEKArtikelgruppenItem);
			}
		}

		#endregion

		#region fetch methods
	
		/// <summary>
		/// Runs a simple query based on the given parameters and returns 
		/// the result as a new set.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used to run the query.</param>
		/// <param name="mandant">Filter condition for the field [StatEKArtikelgruppen].[Mandant]</param>
		/// <returns>Returns a new <see cref="StatEKArtikelgruppenSet"/> populated by the query result.</returns>
		public static StatEKArtikelgruppenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to reading committed data only.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Runs a simple query based on the given parameters and returns 
		/// the result as a new set.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used to run the query.</param>
		/// <param name="mandant">Filter condition for the field [StatEKArtikelgruppen].[Mandant]</param>
		/// <param name="uncommittedSnapshot">Defines, if uncommitted data have to be shown.</param>
		/// <returns>Returns a new <see cref="StatEKArtikelgruppenSet"/> populated by the query result.</returns>
		public static StatEKArtikelgruppenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// This loads the group statistics of the client for every period, which can be a large
			// result. Narrow it with the QueryParameterList overload.
			parameters.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Runs a parameterized query and returns the result as a new 
		/// set. The parameters are defined by the <see cref="QueryParameterList"/> object.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used to run the query.</param>
		/// <param name="parameters">Defines the <see cref="QueryParameterList"/> object with the query parameters.</param>
		/// <returns>Returns a new <see cref="StatEKArtikelgruppenSet"/> populated by the query result.</returns>
		public static StatEKArtikelgruppenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All set overloads end here.
			return adapter.Fetch<StatEKArtikelgruppenSet>(parameters);
		}

		#endregion

		#region search and selection methods
		/// <summary>
		/// Finds an item that has a unique combination in fields [StatEKArtikelgruppen].[Artikelgruppe], [StatEKArtikelgruppen].[Periode], [StatEKArtikelgruppen].[Mandant], [StatEKArtikelgruppen].[Hauptartikelgruppe] and [StatEKArtikelgruppen].[Vaterartikelgruppe]
		/// </summary>
		/// <param name="artikelgruppe">The value to search for in field [StatEKArtikelgruppen].[Artikelgruppe]</param>
		/// <param name="periode">The value to search for in field [StatEKArtikelgruppen].[Periode]</param>
		/// <param name="mandant">The value to search for in field [StatEKArtikelgruppen].[Mandant]</param>
		/// <param name="hauptartikelgruppe">The value to search for in field [StatEKArtikelgruppen].[Hauptartikelgruppe]</param>
		/// <param name="vaterartikelgruppe">The value to search for in field [StatEKArtikelgruppen].[Vaterartikelgruppe]</param>
		/// <returns>Returns the matching <see cref="StatEKArtikelgruppenItem"/>, otherwise null.</returns>
		public StatEKArtikelgruppenItem FindItem(string artikelgruppe, int periode, short mandant, string hauptartikelgruppe, string vaterartikelgruppe)
		{
			// This searches the loaded items only, without a database round trip.
			PredicatePropertyCollection filters = new PredicatePropertyCollection();

			filters.AddEquals("Artikelgruppe", artikelgruppe);
			filters.AddEquals("Periode", periode);
			filters.AddEquals("Mandant", mandant);
			filters.AddEquals("Hauptartikelgruppe", hauptartikelgruppe);
			filters.AddEquals("Vaterartikelgruppe", vaterartikelgruppe);

			// The result is null when no loaded item matches all five key values.
			return this.FindFirst(filters);
		}
	
		#endregion

	}
	#endregion
}

#pragma warning restore 1591
