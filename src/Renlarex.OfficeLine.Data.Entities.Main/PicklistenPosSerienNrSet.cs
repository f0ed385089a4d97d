using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents database rows collectively.  Instances of this class exhibit behaviors exactly like those of the <see cref="EntitySet{TEntityItem}">EntitySet</see> class with respect to an entity type of <see cref="PicklistenPosSerienNrItem"/>.
	/// </summary>
	[Serializable()]
	public class PicklistenPosSerienNrSet : EntitySet<PicklistenPosSerienNrItem>
	{
		#region Instantiation

		/// <summary>
		/// Constructs a new instance of <see cref="PicklistenPosSerienNrSet"/>.
		/// </summary>
		public PicklistenPosSerienNrSet() : base()
		{
		}
		#endregion

		/// <summary>
		/// Returns the type of instance represented by the object.
		/// </summary>
		/// <value>
		/// Returns the type of <see cref="PicklistenPosSerienNrItem"/>.
		/// </value>
		public override Type EntityType
		{
			// This must name the item type, because the adapter builds set members from it.
			get 
			{
				return typeof(PicklistenPosSerienNrItem);
			}
		}

					/// <summary>
		/// Fetches a <see cref="PicklistenPosSerienNrSet"/> instance using an optional DataProvider, if supplied, when connecting to the database.
		/// </summary>
		/// <param name="adapter">Specifies the entity adapter to use when connecting the returned instance.</param>
		/// <param name="mandant">Specifies the query parameter required for fetching the <see cref="PicklistenPosSerienNrSet"/>.</param>
		public static PicklistenPosSerienNrSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// This fetches every serial-number row of the client with committed reads only.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches a <see cref="PicklistenPosSerienNrSet"/> instance using an optional DataProvider, if supplied, when connecting to the database.
		/// </summary>
		/// <param name="adapter">Specifies the entity adapter to use when connecting the returned instance.</param>
		/// <param name="mandant">Specifies the query parameter required for fetching the <see cref="PicklistenPosSerienNrSet"/>.</param>
		/// <param name="uncommittedSnapshot">Specifies that uncommitted changes from other transactions are to be included in the query results.  Sometimes referred to as &#x201C;dirty reads&#x201D;.</param>
		public static PicklistenPosSerienNrSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal has to equal PicklistenPosSerienNrItem.MandantFieldID, because it is
			// used as the column name.
			parameters.AddClauseParameter("Mandant", mandant);

			// The result is not ordered by anything set here.
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetches a <see cref="PicklistenPosSerienNrSet"/> instance using an optional DataProvider, if supplied, when connecting to the database.
		/// </summary>
		/// <param name="adapter">Specifies the entity adapter to use when connecting the returned instance.</param>
		/// <param name="parameters">Specifies the query parameters.</param>
		/// <remarks>Returns an instance of <see cref="PicklistenPosSerienNrSet"/> that contains <see cref="PicklistenPosSerienNrItem"/> objects that match the search specified by <paramref name="parameters"/>.</remarks>
		public static PicklistenPosSerienNrSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// This returns the set that the adapter produces for the parameters.
			return adapter.Fetch<PicklistenPosSerienNrSet>(parameters);
		}

		/// <summary>
		/// Attempts to find a match within the set based on the supplied keys.
		/// </summary>
		/// <param name="pickPosId">Specifies the PickPosId key member to search for.</param>
		/// <param name="seriennummer">Specifies the Seriennummer key member to search for.</param>
		/// <param name="mandant">Specifies the Mandant key member to search for.</param>
		/// <returns>Returns the entity item instance that matches the specified keys, or null if no such matching item is found.</returns>
		public PicklistenPosSerienNrItem FindItem(int pickPosId, string seriennummer, short mandant)
		{
			// This searches only the rows already loaded in this set and makes no database call.
			// If a key matches more than one item, only the first is returned.
			Renlarex.Core.ComponentModel.PredicatePropertyCollection predicate = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			// The property names must match the item's spelling (PickPosId), otherwise the
			// predicate cannot match.
			predicate.AddEquals("PickPosId", pickPosId);
			predicate.AddEquals("Seriennummer", seriennummer);
			predicate.AddEquals("Mandant", mandant);
			return FindFirst(predicate);
		}
		/// <summary>
		/// This overload is the one GetRelatedPicklistenPosSerienNr calls. It loads every serial
		/// number of one picking-list line within the client.
		/// </summary>
		public static PicklistenPosSerienNrSet Fetch(IEntityAdapter adapter, int pickPosId, short mandant, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal uses the child's spelling PickPosId, not the parent's PickPosID.
			parameters.AddClauseParameter("PickPosId", pickPosId);
			parameters.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, parameters);
		}
	}

}
