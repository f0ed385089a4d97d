namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Runtime;
	using System.Runtime.Serialization.Formatters.Binary;
	using System.Xml.Serialization;
	using Renlarex.OfficeLine.Data;
	using Renlarex.OfficeLine.Data.Entities;
	using Collections = System.Collections.Generic;
	using Renlarex.Core.ComponentModel;	
	
	/// <summary>
	/// The DublettenNichtPaareSet class is an EntitySet of DublettenNichtPaareItems.
	/// </summary>
	[Serializable]
	public class DublettenNichtPaareSet : EntitySet<DublettenNichtPaareItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="DublettenNichtPaareSet"/> class.
		/// </summary>
		public DublettenNichtPaareSet()
		{
		}
		
		#endregion


		#region Helper methods
		
		/// <summary>
		/// Gets the type of the items.
		/// </summary>
		/// <value>The type of the entitys.</value>
		public override Type EntityType
		{
			// The adapter uses this type to build each row of the set.
			get { return typeof(DublettenNichtPaareItem); }
		}


		/// <summary>
		/// Fetches a set of DublettenNichtPaareItems with some preset parameters.
		/// </summary>
		/// <param name="adapter">A EntityAdapter instance to fetch the entities from.</param>
		/// <param name="mandant">Mandant value of Mandant property to be used when fetching.</param>
		/// <returns>A dataset of type <strong>DublettenNichtPaareItem</strong> with the fetched entities.</returns>
		public static DublettenNichtPaareSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// The default is a normal read, without the snapshot isolation level.
			return Fetch(adapter, mandant, false);
		}


		/// <summary>
		/// Fetches a set of DublettenNichtPaareItems with some preset parameters.
		/// </summary>
		/// <param name="adapter">The EntityAdapter instance to fetch the entities from.</param>
		/// <param name="mandant">Mandant value of Mandant property to be used when fetching.</param>
		/// <param name="uncommittedSnapshot">Indicates if the snapshot isolation level should be used when executing the SQL statement.</param>
		/// <returns>A dataset of type <strong>DublettenNichtPaareItem</strong> with the fetched entities.</returns>
		public static DublettenNichtPaareSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameterList = new QueryParameterList();
			queryParameterList.UncommittedSnapshot = uncommittedSnapshot;
			// Only the pairs of the given company are loaded.
			queryParameterList.AddClauseParameter(DublettenNichtPaareItem.MandantFieldID, mandant);
			return Fetch(adapter, queryParameterList);
		}


		/// <summary>
		/// Fetches a DublettenNichtPaareSet with the given type of items.
		/// </summary>
		/// <param name="adapter">The EntityAdapter instance to fetch the entities from.</param>
		/// <param name="parameters">The parameters used when fetching the entities.</param>
		/// <returns>A dataset containing item of type <strong>DublettenNichtPaareSet</strong>.</returns>
		public static DublettenNichtPaareSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter fills and returns a new set; the set it is called from is not used.
			return adapter.Fetch<DublettenNichtPaareSet>(parameters);
		}


		/// <summary>
		/// Finds a DublettenNichtPaareItem.
		/// </summary>
		/// <param name="adresse1">Adresse1 value of Adresse1 property to look for.</param>
		/// <param name="adresse2">Adresse2 value of Adresse2 property to look for.</param>
		/// <param name="mandant">Mandant value of Mandant property to look for.</param>
		/// <returns>The first found item matching the criteria.</returns>
		public DublettenNichtPaareItem FindItem(int adresse1,int adresse2,short mandant)
		{
			// The search runs over the items already loaded and does not query the database.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();

			predicates.AddEquals(DublettenNichtPaareItem.Adresse1FieldID, adresse1);
			predicates.AddEquals(DublettenNichtPaareItem.Adresse2FieldID, adresse2);
			predicates.AddEquals(DublettenNichtPaareItem.MandantFieldID, mandant);		
			// The match depends on order, so to test a pair in both directions a caller has to
			// call this twice with the addresses swapped.
			return base.FindFirst(predicates);
		}

		#endregion
	}
}
