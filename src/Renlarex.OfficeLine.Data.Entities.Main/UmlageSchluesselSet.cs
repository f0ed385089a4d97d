using System;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Collection for Umlage Schluessels.
	/// This collection implements a strongly typed collection of <see cref="UmlageSchluesselItem"/> objects and inherits the generic
	/// collection class <see cref="EntitySet"/>.
	/// </summary>	
	[Serializable]
	public class UmlageSchluesselSet : EntitySet<UmlageSchluesselItem>
	{	
		/// <summary>
		/// Initializes a new instance of the UmlageSchluesselSet class.
		/// </summary>	
		public UmlageSchluesselSet() {}
				
		/// <summary>
		/// Gets the entityType property for the UmlageSchluesselSet class.
		/// </summary>									
		/// <returns>Returns the Type object of the UmlageSchluesselItem.</returns>
		public override System.Type EntityType
		{
			// Names the item type the adapter creates for each row in this set.
			get {
				return typeof(UmlageSchluesselItem);
			}
		}	

		/// <summary>
		/// Populates an UmlageSchluesselSet using simplified 'AND' based filter parameters.
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="mandant">The value of type System.Int16. Refers to the database column Mandant.</param> 
		/// <returns>Returns the UmlageSchluesselSet.</returns>
		public static UmlageSchluesselSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			// Fetches all keys of the client across every step, committed rows only.
			return Fetch(adapter, mandant, false);
		}
		
		/// <summary>
		/// Populates an UmlageSchluesselSet using simplified 'AND' based filter parameters.
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="mandant">The value of type System.Int16. Refers to the database column Mandant.</param> 
		/// <param name="uncommittedSnapshot">A bool value. to specify whether records that were changed but not committed should be included in the snapshot (only valid for SyBase adapter).</param>
		/// <returns>Returns the UmlageSchluesselSet.</returns>
		public static UmlageSchluesselSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList filter = new QueryParameterList();
			filter.UncommittedSnapshot = uncommittedSnapshot;
			// The only filter is the client, so every step's keys are included.
			filter.AddClauseParameter("Mandant", mandant);
			
			// Every list fetch goes through the parameter-list overload.
			return Fetch(adapter, filter);
		}
				
		/// <summary>
		/// Use this method to get a <see cref="UmlageSchluesselSet"/> content. Depending on the "parameters" you pass in, the <see cref="IEntityAdapter"/>
		/// object will fetch the requested database entries into the <see cref="UmlageSchluesselSet"/>.	
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="parameters">The parameters object for the access to the database.</param> 
		/// <returns>UmlageSchluesselSet.</returns>
		public static UmlageSchluesselSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Call the data access layer.
			return adapter.Fetch<UmlageSchluesselSet>(parameters);
		}

		/// <summary>
		/// Returns the <see cref="UmlageSchluesselItem"/> corresponding to the specified unique (key) fields. The return value is null if no match is found.
		/// </summary>
		/// <param name="von">The value of type System.String. Refers to the database column Von.</param>
		/// <param name="schrittID">The value of type System.Int16. Refers to the database column SchrittID.</param>
		/// <param name="mandant">The value of type System.Int16. Refers to the database column Mandant.</param>
		/// <returns>Returns the UmlageSchluesselItem.</returns>	
		public UmlageSchluesselItem FindItem(System.String von, System.Int16 schrittID, System.Int16 mandant)
		{
			// FindItem searches only in memory, within the keys already loaded.
			PredicatePropertyCollection filter;

			filter = new PredicatePropertyCollection();
			// Von is compared by equality as given. Passing null matches only items whose Von is
			// null.
			filter.AddEquals("Von", von);
			filter.AddEquals("SchrittID", schrittID);
			filter.AddEquals("Mandant", mandant);

			// Returns null when no item matches. If more than one matches, the first one wins.
			return FindFirst(filter);
		}	
		/// <summary>
		/// Populates an UmlageSchluesselSet using simplified 'AND' based filter parameters.
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="schrittID">The value of type System.Int16. Refers to the database column SchrittID.</param> 
		/// <param name="mandant">The value of type System.Int16. Refers to the database column Mandant.</param> 
		/// <param name="uncommittedSnapshot">A bool value. to specify whether records that were changed but not committed should be included in the snapshot (only valid for SyBase adapter).</param>
		/// <returns>Returns the UmlageSchluesselSet.</returns>
		public static UmlageSchluesselSet Fetch(IEntityAdapter adapter, System.Int16 schrittID, System.Int16 mandant, bool uncommittedSnapshot)
		{
			// This overload feeds the lazy child collection of a step. It returns all keys of one
			// step for one client.
			QueryParameterList filter = new QueryParameterList();
			filter.UncommittedSnapshot = uncommittedSnapshot;
			// SchrittID by itself is repeated across clients, so Mandant must stay in the filter.
			filter.AddClauseParameter("SchrittID", schrittID);
			filter.AddClauseParameter("Mandant", mandant);
			
			return Fetch(adapter, filter);
		}
	}
}
