using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents database rows collectively.  Instances of this class exhibit behaviors exactly like those of the <see cref="EntitySet{TEntityItem}">EntitySet</see> class with respect to an entity type of <see cref="PJBelegeInfoItem"/>.
	/// </summary>
	[Serializable()]
	public class PJBelegeInfoSet : EntitySet<PJBelegeInfoItem>
	{
		#region Instantiation

		/// <summary>
		/// Constructs a new instance of <see cref="PJBelegeInfoSet"/>.
		/// </summary>
		public PJBelegeInfoSet() : base()
		{
		}
		#endregion

		/// <summary>
		/// Returns the type of instance represented by the object.
		/// </summary>
		/// <value>
		/// Returns the type of <see cref="PJBelegeInfoItem"/>.
		/// </value>
		public override Type EntityType
		{
			get 
			{
				// This must name the item type, because the adapter builds set members from it.
				return typeof(PJBelegeInfoItem);
			}
		}

					/// <summary>
		/// Fetches a <see cref="PJBelegeInfoSet"/> instance using an optional DataProvider, if supplied, when connecting to the database.
		/// </summary>
		/// <param name="adapter">Specifies the entity adapter to use when connecting the returned instance.</param>
		/// <param name="mandant">Specifies the query parameter required for fetching the <see cref="PJBelegeInfoSet"/>.</param>
		public static PJBelegeInfoSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// This loads every info row of the client with committed reads only.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches a <see cref="PJBelegeInfoSet"/> instance using an optional DataProvider, if supplied, when connecting to the database.
		/// </summary>
		/// <param name="adapter">Specifies the entity adapter to use when connecting the returned instance.</param>
		/// <param name="mandant">Specifies the query parameter required for fetching the <see cref="PJBelegeInfoSet"/>.</param>
		/// <param name="uncommittedSnapshot">Specifies that uncommitted changes from other transactions are to be included in the query results.  Sometimes referred to as &#x201C;dirty reads&#x201D;.</param>
		public static PJBelegeInfoSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal must equal PJBelegeInfoItem.MandantFieldID.
			parameters.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetches a <see cref="PJBelegeInfoSet"/> instance using an optional DataProvider, if supplied, when connecting to the database.
		/// </summary>
		/// <param name="adapter">Specifies the entity adapter to use when connecting the returned instance.</param>
		/// <param name="parameters">Specifies the query parameters.</param>
		/// <remarks>Returns an instance of <see cref="PJBelegeInfoSet"/> that contains <see cref="PJBelegeInfoItem"/> objects that match the search specified by <paramref name="parameters"/>.</remarks>
		public static PJBelegeInfoSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// This returns the set that the adapter produces for the parameters.
			return adapter.Fetch<PJBelegeInfoSet>(parameters);
		}

		/// <summary>
		/// Attempts to find a match within the set based on the supplied keys.
		/// </summary>
		/// <param name="belID">Specifies the BelID key member to search for.</param>
		/// <param name="sortierung">Specifies the Sortierung key member to search for.</param>
		/// <param name="erfassungstyp">Specifies the Erfassungstyp key member to search for.</param>
		/// <param name="mandant">Specifies the Mandant key member to search for.</param>
		/// <returns>Returns the entity item instance that matches the specified keys, or null if no such matching item is found.</returns>
		public PJBelegeInfoItem FindItem(int belID, int sortierung, int erfassungstyp, short mandant)
		{
			// This searches only the loaded items on all four key parts, and the first match wins.
			Renlarex.Core.ComponentModel.PredicatePropertyCollection predicate = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			predicate.AddEquals("BelID", belID);
			predicate.AddEquals("Sortierung", sortierung);
			predicate.AddEquals("Erfassungstyp", erfassungstyp);
			predicate.AddEquals("Mandant", mandant);
			return FindFirst(predicate);
		}
	}

}
