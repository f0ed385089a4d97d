namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;

	/// <summary>
	/// Definition of the entity set PpsKalkAngebotKopfSet.
	/// </summary>
	[System.Serializable()]
	public class PpsKalkAngebotKopfSet : EntitySet<PpsKalkAngebotKopfItem>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKalkAngebotKopfSet"/> class.
		/// </summary>
		public PpsKalkAngebotKopfSet() : 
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
				return typeof(PpsKalkAngebotKopfItem);
			}
		}

		/// <summary>
		/// Fetches an instance of the <see cref="PpsKalkAngebotKopfSet"/> class.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="mandant">The 'Mandant' query parameter value.</param>
		/// <returns>Returns an instance of the <see cref="PpsKalkAngebotKopfSet"/> class.</returns>
		public static PpsKalkAngebotKopfSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// The short overload loads all quote calculation headers of one client company.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches an instance of the <see cref="PpsKalkAngebotKopfSet"/> class.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="mandant">The 'Mandant' query parameter value.</param>
		/// <param name="uncommittedSnapshot">Indicates whether to fetch with an uncommitted snapshot isolation (can be ignored on most database).</param>
		/// <returns>Returns an instance of the <see cref="PpsKalkAngebotKopfSet"/> class.</returns>
		public static PpsKalkAngebotKopfSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Only the client company limits the query, so the set holds every header of that
			// client.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an instance of the <see cref="PpsKalkAngebotKopfSet"/> class.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="parameters">A list of query parameters.</param>
		/// <returns>Returns an instance of the <see cref="PpsKalkAngebotKopfSet"/> class.</returns>
		public static PpsKalkAngebotKopfSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsKalkAngebotKopfSet>(parameters);
		}

		/// <summary>
		/// Finds and returns the first item that matches the specified primary key.
		/// </summary>
		/// <param name="angKalkId">The 'AngKalkId' key value.</param>
		/// <param name="mandant">The 'Mandant' key value.</param>
		/// <returns>Returns the found item or null if no item is found.</returns>
		public PpsKalkAngebotKopfItem FindItem(int angKalkId, short mandant)
		{
			// FindItem searches only the headers already in the set and sends no query; it returns
			// null on no match.
			PredicatePropertyCollection predicator = new PredicatePropertyCollection();
			predicator.AddEquals("AngKalkId", angKalkId);
			predicator.AddEquals("Mandant", mandant);
			return FindFirst(predicator);
		}



	}
}
