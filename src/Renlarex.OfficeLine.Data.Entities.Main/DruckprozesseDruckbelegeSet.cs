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
	/// The DruckprozesseDruckbelegeSet class is an EntitySet of DruckprozesseDruckbelegeItems.
	/// </summary>
	[Serializable]
	public class DruckprozesseDruckbelegeSet : EntitySet<DruckprozesseDruckbelegeItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="DruckprozesseDruckbelegeSet"/> class.
		/// </summary>
		public DruckprozesseDruckbelegeSet()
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
			get { return typeof(DruckprozesseDruckbelegeItem); }
		}


		/// <summary>
		/// Fetches a set of DruckprozesseDruckbelegeItems.
		/// </summary>
		/// <param name="adapter">A EntityAdapter instance to fetch the entities from.</param>
		/// <returns>A dataset of type <strong>DruckprozesseDruckbelegeItem</strong> with the fetched entities.</returns>
		public static DruckprozesseDruckbelegeSet Fetch(IEntityAdapter adapter)
		{
			// With no clause parameters, this fetches every row of the table.
			return Fetch(adapter, false);
		}


		/// <summary>
		/// Fetches a set of DruckprozesseDruckbelegeItems.
		/// </summary>
		/// <param name="adapter">The EntityAdapter instance to fetch the entities from.</param>
		/// <param name="uncommittedSnapshot">Indicates if the snapshot isolation level should be used when executing the SQL statement.</param>
		/// <returns>A dataset of type <strong>DruckprozesseDruckbelegeItem</strong> with the fetched entities.</returns>
		public static DruckprozesseDruckbelegeSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameterList = new QueryParameterList();
			queryParameterList.UncommittedSnapshot = uncommittedSnapshot;
			// Only the isolation setting is passed here, so no rows are filtered out.
			return Fetch(adapter, queryParameterList);
		}


		/// <summary>
		/// Fetches a DruckprozesseDruckbelegeSet with the given type of items.
		/// </summary>
		/// <param name="adapter">The EntityAdapter instance to fetch the entities from.</param>
		/// <param name="parameters">The parameters used when fetching the entities.</param>
		/// <returns>A dataset containing item of type <strong>DruckprozesseDruckbelegeSet</strong>.</returns>
		public static DruckprozesseDruckbelegeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter fills and returns a new set; the set it is called from is not used.
			return adapter.Fetch<DruckprozesseDruckbelegeSet>(parameters);
		}


		/// <summary>
		/// Finds a DruckprozesseDruckbelegeItem.
		/// </summary>
		/// <param name="druckprozess">Druckprozess value of Druckprozess property to look for.</param>
		/// <param name="typ">Typ value of Typ property to look for.</param>
		/// <param name="druckbeleg">Druckbeleg value of Druckbeleg property to look for.</param>
		/// <returns>The first found item matching the criteria.</returns>
		public DruckprozesseDruckbelegeItem FindItem(int druckprozess,short typ,int druckbeleg)
		{
			// The search runs over the items already loaded and does not query the database.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();

			predicates.AddEquals(DruckprozesseDruckbelegeItem.DruckprozessFieldID, druckprozess);
			predicates.AddEquals(DruckprozesseDruckbelegeItem.TypFieldID, typ);
			predicates.AddEquals(DruckprozesseDruckbelegeItem.DruckbelegFieldID, druckbeleg);		
			// This returns the first match in the set; if no item matches, the result comes from
			// FindFirst.
			return base.FindFirst(predicates);
		}

		#endregion
	}
}
