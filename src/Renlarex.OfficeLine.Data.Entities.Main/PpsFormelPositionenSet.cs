namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;

	/// <summary>
	/// Definition of the entity set PpsFormelPositionenSet.
	/// </summary>
	[System.Serializable()]
	public class PpsFormelPositionenSet : EntitySet<PpsFormelPositionenItem>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsFormelPositionenSet"/> class.
		/// </summary>
		public PpsFormelPositionenSet() : 
				base()
		{
		}

		/// <summary>
		/// Gets the type of the entity inside the entity set.
		/// </summary>
		public override System.Type EntityType
		{
			get
			{
				return typeof(PpsFormelPositionenItem);
			}
		}

		/// <summary>
		/// Fetches an instance of the <see cref="PpsFormelPositionenSet"/> class.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="mandant">The 'Mandant' query parameter value.</param>
		/// <returns>Returns an instance of the <see cref="PpsFormelPositionenSet"/> class.</returns>
		public static PpsFormelPositionenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// The short overload loads every formula position of one client company without the
			// uncommitted snapshot option.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches an instance of the <see cref="PpsFormelPositionenSet"/> class.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="mandant">The 'Mandant' query parameter value.</param>
		/// <param name="uncommittedSnapshot">Indicates whether to fetch with an uncommitted snapshot isolation (can be ignored on most database).</param>
		/// <returns>Returns an instance of the <see cref="PpsFormelPositionenSet"/> class.</returns>
		public static PpsFormelPositionenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Only the client company limits the query, so the set holds all formulas and
			// positions of that client.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an instance of the <see cref="PpsFormelPositionenSet"/> class.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="parameters">A list of query parameters.</param>
		/// <returns>Returns an instance of the <see cref="PpsFormelPositionenSet"/> class.</returns>
		public static PpsFormelPositionenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsFormelPositionenSet>(parameters);
		}

		/// <summary>
		/// Finds and returns the first item that matches the specified primary key.
		/// </summary>
		/// <param name="formelID">The 'FormelID' key value.</param>
		/// <param name="position">The 'Position' key value.</param>
		/// <param name="mandant">The 'Mandant' key value.</param>
		/// <returns>Returns the found item or null if no item is found.</returns>
		public PpsFormelPositionenItem FindItem(string formelID, short position, short mandant)
		{
			// FindItem searches the items already loaded into the set and sends no query; an item
			// not loaded is not found and null comes back.
			PredicatePropertyCollection predicator = new PredicatePropertyCollection();
			predicator.AddEquals("FormelID", formelID);
			predicator.AddEquals("Position", position);
			predicator.AddEquals("Mandant", mandant);
			// FindFirst returns the first match; with the full key there should be at most one.
			return FindFirst(predicator);
		}



		/// <summary>
		/// Fetches an instance of the <see cref="PpsFormelPositionenSet"/> class.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="formelID">The 'FormelID' query parameter value.</param>
		/// <param name="mandant">The 'Mandant' query parameter value.</param>
		/// <param name="uncommittedSnapshot">Indicates whether to fetch with an uncommitted snapshot isolation (can be ignored on most database).</param>
		/// <returns>Returns an instance of the <see cref="PpsFormelPositionenSet"/> class.</returns>
		public static PpsFormelPositionenSet Fetch(IEntityAdapter adapter, string formelID, short mandant, bool uncommittedSnapshot)
		{
			// The fetch with formula and client loads all positions of one formula; the position
			// is left out of the clause on purpose to get them all.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("FormelID", formelID);
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

	}
}
