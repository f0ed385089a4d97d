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
	/// The DublettenAdressenSet class is an EntitySet of DublettenAdressenItems.
	/// </summary>
	[Serializable]
	public class DublettenAdressenSet : EntitySet<DublettenAdressenItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="DublettenAdressenSet"/> class.
		/// </summary>
		public DublettenAdressenSet()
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
			get { return typeof(DublettenAdressenItem); }
		}


		/// <summary>
		/// Fetches a set of DublettenAdressenItems with some preset parameters.
		/// </summary>
		/// <param name="adapter">A EntityAdapter instance to fetch the entities from.</param>
		/// <param name="mandant">Mandant value of Mandant property to be used when fetching.</param>
		/// <returns>A dataset of type <strong>DublettenAdressenItem</strong> with the fetched entities.</returns>
		public static DublettenAdressenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// The default is a normal read, without the snapshot isolation level.
			return Fetch(adapter, mandant, false);
		}


		/// <summary>
		/// Fetches a set of DublettenAdressenItems with some preset parameters.
		/// </summary>
		/// <param name="adapter">The EntityAdapter instance to fetch the entities from.</param>
		/// <param name="mandant">Mandant value of Mandant property to be used when fetching.</param>
		/// <param name="uncommittedSnapshot">Indicates if the snapshot isolation level should be used when executing the SQL statement.</param>
		/// <returns>A dataset of type <strong>DublettenAdressenItem</strong> with the fetched entities.</returns>
		public static DublettenAdressenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameterList = new QueryParameterList();
			queryParameterList.UncommittedSnapshot = uncommittedSnapshot;
			// Only rows of the given company are loaded, so FindItem never sees rows from other
			// companies.
			queryParameterList.AddClauseParameter(DublettenAdressenItem.MandantFieldID, mandant);
			return Fetch(adapter, queryParameterList);
		}


		/// <summary>
		/// Fetches a DublettenAdressenSet with the given type of items.
		/// </summary>
		/// <param name="adapter">The EntityAdapter instance to fetch the entities from.</param>
		/// <param name="parameters">The parameters used when fetching the entities.</param>
		/// <returns>A dataset containing item of type <strong>DublettenAdressenSet</strong>.</returns>
		public static DublettenAdressenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter fills and returns a new set; the set it is called from is not used.
			return adapter.Fetch<DublettenAdressenSet>(parameters);
		}


		/// <summary>
		/// Finds a DublettenAdressenItem.
		/// </summary>
		/// <param name="adresse">Adresse value of Adresse property to look for.</param>
		/// <param name="mandant">Mandant value of Mandant property to look for.</param>
		/// <returns>The first found item matching the criteria.</returns>
		public DublettenAdressenItem FindItem(int adresse,short mandant)
		{
			// The search runs over the items already loaded and does not query the database.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();

			predicates.AddEquals(DublettenAdressenItem.AdresseFieldID, adresse);
			predicates.AddEquals(DublettenAdressenItem.MandantFieldID, mandant);		
			// This returns the first item matching both the address and the company.
			return base.FindFirst(predicates);
		}

		#endregion
	}
}
