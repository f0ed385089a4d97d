using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents database rows collectively.  Instances of this class exhibit behaviors exactly like those of the <see cref="EntitySet{TEntityItem}">EntitySet</see> class with respect to an entity type of <see cref="PicklistenPosItem"/>.
	/// </summary>
	[Serializable()]
	public class PicklistenPosSet : EntitySet<PicklistenPosItem>
	{
		#region Instantiation

		/// <summary>
		/// Constructs a new instance of <see cref="PicklistenPosSet"/>.
		/// </summary>
		public PicklistenPosSet() : base()
		{
		}
		#endregion

		/// <summary>
		/// Returns the type of instance represented by the object.
		/// </summary>
		/// <value>
		/// Returns the type of <see cref="PicklistenPosItem"/>.
		/// </value>
		public override Type EntityType
		{
			get 
			{
				// This must name the item type, because the adapter builds set members from it.
				return typeof(PicklistenPosItem);
			}
		}

					/// <summary>
		/// Fetches a <see cref="PicklistenPosSet"/> instance using an optional DataProvider, if supplied, when connecting to the database.
		/// </summary>
		/// <param name="adapter">Specifies the entity adapter to use when connecting the returned instance.</param>
		/// <param name="mandant">Specifies the query parameter required for fetching the <see cref="PicklistenPosSet"/>.</param>
		public static PicklistenPosSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// This fetches every picking-list line of the client with committed reads only.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches a <see cref="PicklistenPosSet"/> instance using an optional DataProvider, if supplied, when connecting to the database.
		/// </summary>
		/// <param name="adapter">Specifies the entity adapter to use when connecting the returned instance.</param>
		/// <param name="mandant">Specifies the query parameter required for fetching the <see cref="PicklistenPosSet"/>.</param>
		/// <param name="uncommittedSnapshot">Specifies that uncommitted changes from other transactions are to be included in the query results.  Sometimes referred to as &#x201C;dirty reads&#x201D;.</param>
		public static PicklistenPosSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal must equal PicklistenPosItem.MandantFieldID.
			parameters.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetches a <see cref="PicklistenPosSet"/> instance using an optional DataProvider, if supplied, when connecting to the database.
		/// </summary>
		/// <param name="adapter">Specifies the entity adapter to use when connecting the returned instance.</param>
		/// <param name="parameters">Specifies the query parameters.</param>
		/// <remarks>Returns an instance of <see cref="PicklistenPosSet"/> that contains <see cref="PicklistenPosItem"/> objects that match the search specified by <paramref name="parameters"/>.</remarks>
		public static PicklistenPosSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// This returns the set that the adapter produces for the parameters.
			return adapter.Fetch<PicklistenPosSet>(parameters);
		}

		/// <summary>
		/// Attempts to find a match within the set based on the supplied keys.
		/// </summary>
		/// <param name="pickPosID">Specifies the PickPosID key member to search for.</param>
		/// <param name="mandant">Specifies the Mandant key member to search for.</param>
		/// <returns>Returns the entity item instance that matches the specified keys, or null if no such matching item is found.</returns>
		public PicklistenPosItem FindItem(int pickPosID, short mandant)
		{
			// This searches only the items already loaded in the set, and the first match wins.
			Renlarex.Core.ComponentModel.PredicatePropertyCollection predicate = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			predicate.AddEquals("PickPosID", pickPosID);
			predicate.AddEquals("Mandant", mandant);
			return FindFirst(predicate);
		}
		/// <summary>
		/// This loads all lines with the given KommissionierID within the client. Lines whose
		/// KommissionierID is null are never matched by an integer value.
		/// </summary>
		public static PicklistenPosSet FetchByKommissionierung(IEntityAdapter adapter, int kommissionierID, short mandant, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal must equal PicklistenPosItem.KommissionierIDFieldID.
			parameters.AddClauseParameter("KommissionierID", kommissionierID);
			parameters.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// This loads all lines of one picking list within the client.
		/// </summary>
		public static PicklistenPosSet FetchByPicklisten(IEntityAdapter adapter, int pickID, short mandant, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal must equal PicklistenPosItem.PickIDFieldID.
			parameters.AddClauseParameter("PickID", pickID);
			parameters.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, parameters);
		}
	}

}
