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
	/// The DruckprozesseSet class is an EntitySet of DruckprozesseItems.
	/// </summary>
	[Serializable]
	public class DruckprozesseSet : EntitySet<DruckprozesseItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="DruckprozesseSet"/> class.
		/// </summary>
		public DruckprozesseSet()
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
			get { return typeof(DruckprozesseItem); }
		}


		/// <summary>
		/// Fetches a set of DruckprozesseItems.
		/// </summary>
		/// <param name="adapter">A EntityAdapter instance to fetch the entities from.</param>
		/// <returns>A dataset of type <strong>DruckprozesseItem</strong> with the fetched entities.</returns>
		public static DruckprozesseSet Fetch(IEntityAdapter adapter)
		{
			// With no filter, this loads every print job.
			return Fetch(adapter, false);
		}


		/// <summary>
		/// Fetches a set of DruckprozesseItems.
		/// </summary>
		/// <param name="adapter">The EntityAdapter instance to fetch the entities from.</param>
		/// <param name="uncommittedSnapshot">Indicates if the snapshot isolation level should be used when executing the SQL statement.</param>
		/// <returns>A dataset of type <strong>DruckprozesseItem</strong> with the fetched entities.</returns>
		public static DruckprozesseSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameterList = new QueryParameterList();
			queryParameterList.UncommittedSnapshot = uncommittedSnapshot;
			// Only the isolation setting is passed, so no rows are filtered out.
			return Fetch(adapter, queryParameterList);
		}


		/// <summary>
		/// Fetches a DruckprozesseSet with the given type of items.
		/// </summary>
		/// <param name="adapter">The EntityAdapter instance to fetch the entities from.</param>
		/// <param name="parameters">The parameters used when fetching the entities.</param>
		/// <returns>A dataset containing item of type <strong>DruckprozesseSet</strong>.</returns>
		public static DruckprozesseSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter fills and returns a new set; the set it is called from is not used.
			return adapter.Fetch<DruckprozesseSet>(parameters);
		}


		/// <summary>
		/// Finds a DruckprozesseItem.
		/// </summary>
		/// <param name="druckprozess">Druckprozess value of Druckprozess property to look for.</param>
		/// <param name="typ">Typ value of Typ property to look for.</param>
		/// <returns>The first found item matching the criteria.</returns>
		public DruckprozesseItem FindItem(int druckprozess,short typ)
		{
			// The search runs over the items already loaded and does not query the database.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();

			predicates.AddEquals(DruckprozesseItem.DruckprozessFieldID, druckprozess);
			predicates.AddEquals(DruckprozesseItem.TypFieldID, typ);		
			// This returns the first match in the set, using the same key as Fetch.
			return base.FindFirst(predicates);
		}

		#endregion
	}
}
