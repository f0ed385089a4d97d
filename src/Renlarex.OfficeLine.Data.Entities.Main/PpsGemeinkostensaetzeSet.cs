namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;

	/// <summary>
	/// Definition of the entity set PpsGemeinkostensaetzeSet.
	/// </summary>
	[System.Serializable()]
	public class PpsGemeinkostensaetzeSet : EntitySet<PpsGemeinkostensaetzeItem>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsGemeinkostensaetzeSet"/> class.
		/// </summary>
		public PpsGemeinkostensaetzeSet() : 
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
				return typeof(PpsGemeinkostensaetzeItem);
			}
		}

		/// <summary>
		/// Fetches an instance of the <see cref="PpsGemeinkostensaetzeSet"/> class.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="mandant">The 'Mandant' query parameter value.</param>
		/// <returns>Returns an instance of the <see cref="PpsGemeinkostensaetzeSet"/> class.</returns>
		public static PpsGemeinkostensaetzeSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// The short overload loads all overhead rate records of one client company.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches an instance of the <see cref="PpsGemeinkostensaetzeSet"/> class.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="mandant">The 'Mandant' query parameter value.</param>
		/// <param name="uncommittedSnapshot">Indicates whether to fetch with an uncommitted snapshot isolation (can be ignored on most database).</param>
		/// <returns>Returns an instance of the <see cref="PpsGemeinkostensaetzeSet"/> class.</returns>
		public static PpsGemeinkostensaetzeSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an instance of the <see cref="PpsGemeinkostensaetzeSet"/> class.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="parameters">A list of query parameters.</param>
		/// <returns>Returns an instance of the <see cref="PpsGemeinkostensaetzeSet"/> class.</returns>
		public static PpsGemeinkostensaetzeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsGemeinkostensaetzeSet>(parameters);
		}

		/// <summary>
		/// Finds and returns the first item that matches the specified primary key.
		/// </summary>
		/// <param name="gemeinkostenID">The 'GemeinkostenID' key value.</param>
		/// <param name="mandant">The 'Mandant' key value.</param>
		/// <returns>Returns the found item or null if no item is found.</returns>
		public PpsGemeinkostensaetzeItem FindItem(string gemeinkostenID, short mandant)
		{
			// FindItem searches only the items already in the set and sends no query; it returns
			// null on no match.
			PredicatePropertyCollection predicator = new PredicatePropertyCollection();
			predicator.AddEquals("GemeinkostenID", gemeinkostenID);
			predicator.AddEquals("Mandant", mandant);
			return FindFirst(predicator);
		}



	}
}
