using System;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Collection for Umlage Schritts.
	/// This collection implements a strongly typed collection of <see cref="UmlageSchrittItem"/> objects and inherits the generic
	/// collection class <see cref="EntitySet"/>.
	/// </summary>	
	[Serializable]
	public class UmlageSchrittSet : EntitySet<UmlageSchrittItem>
	{	
		/// <summary>
		/// Initializes a new instance of the UmlageSchrittSet class.
		/// </summary>	
		public UmlageSchrittSet() {}
				
		/// <summary>
		/// Gets the entityType property for the UmlageSchrittSet class.
		/// </summary>									
		/// <returns>Returns the Type object of the UmlageSchrittItem.</returns>
		public override System.Type EntityType
		{
			// Names the item type the adapter creates for each row in this set.
			get {
				return typeof(UmlageSchrittItem);
			}
		}	

		/// <summary>
		/// Populates an UmlageSchrittSet using simplified 'AND' based filter parameters.
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="mandant">The value of type System.Int16. Refers to the database column Mandant.</param> 
		/// <returns>Returns the UmlageSchrittSet.</returns>
		public static UmlageSchrittSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			// Fetches all steps of the client across all plans, committed rows only.
			return Fetch(adapter, mandant, false);
		}
		
		/// <summary>
		/// Populates an UmlageSchrittSet using simplified 'AND' based filter parameters.
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="mandant">The value of type System.Int16. Refers to the database column Mandant.</param> 
		/// <param name="uncommittedSnapshot">A bool value. to specify whether records that were changed but not committed should be included in the snapshot (only valid for SyBase adapter).</param>
		/// <returns>Returns the UmlageSchrittSet.</returns>
		public static UmlageSchrittSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList filter = new QueryParameterList();
			filter.UncommittedSnapshot = uncommittedSnapshot;
			// The only filter is the client. Rows come back in whatever order the adapter returns,
			// not by Reihenfolge.
			filter.AddClauseParameter("Mandant", mandant);
			
			// Every list fetch goes through the parameter-list overload.
			return Fetch(adapter, filter);
		}
				
		/// <summary>
		/// Use this method to get a <see cref="UmlageSchrittSet"/> content. Depending on the "parameters" you pass in, the <see cref="IEntityAdapter"/>
		/// object will fetch the requested database entries into the <see cref="UmlageSchrittSet"/>.	
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="parameters">The parameters object for the access to the database.</param> 
		/// <returns>UmlageSchrittSet.</returns>
		public static UmlageSchrittSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Call the data access layer.
			return adapter.Fetch<UmlageSchrittSet>(parameters);
		}

		/// <summary>
		/// Returns the <see cref="UmlageSchrittItem"/> corresponding to the specified unique (key) fields. The return value is null if no match is found.
		/// </summary>
		/// <param name="schrittID">The value of type System.Int16. Refers to the database column SchrittID.</param>
		/// <param name="mandant">The value of type System.Int16. Refers to the database column Mandant.</param>
		/// <returns>Returns the UmlageSchrittItem.</returns>	
		public UmlageSchrittItem FindItem(System.Int16 schrittID, System.Int16 mandant)
		{
			// FindItem searches only the steps already loaded and runs no query.
			PredicatePropertyCollection filter;

			filter = new PredicatePropertyCollection();
			// Both key columns are compared, because SchrittID by itself is repeated across
			// clients.
			filter.AddEquals("SchrittID", schrittID);
			filter.AddEquals("Mandant", mandant);

			// Returns null when no step matches. If more than one matches, the first one wins.
			return FindFirst(filter);
		}	
		/// <summary>
		/// Populates an UmlageSchrittSet using simplified 'AND' based filter parameters.
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="planID">The value of type System.Int16. Refers to the database column PlanID.</param> 
		/// <param name="mandant">The value of type System.Int16. Refers to the database column Mandant.</param> 
		/// <param name="uncommittedSnapshot">A bool value. to specify whether records that were changed but not committed should be included in the snapshot (only valid for SyBase adapter).</param>
		/// <returns>Returns the UmlageSchrittSet.</returns>
		public static UmlageSchrittSet Fetch(IEntityAdapter adapter, System.Int16 planID, System.Int16 mandant, bool uncommittedSnapshot)
		{
			// Selects all steps of one plan for one client. No ordering is applied, so sort by
			// Reihenfolge if order matters.
			QueryParameterList filter = new QueryParameterList();
			filter.UncommittedSnapshot = uncommittedSnapshot;
			// PlanID by itself is repeated across clients, so Mandant has to be included as well.
			filter.AddClauseParameter("PlanID", planID);
			filter.AddClauseParameter("Mandant", mandant);
			
			return Fetch(adapter, filter);
		}
	}
}
