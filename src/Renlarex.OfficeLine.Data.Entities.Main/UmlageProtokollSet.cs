using System;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Collection for Umlage Protokolls.
	/// This collection implements a strongly typed collection of <see cref="UmlageProtokollItem"/> objects and inherits the generic
	/// collection class <see cref="EntitySet"/>.
	/// </summary>	
	[Serializable]
	public class UmlageProtokollSet : EntitySet<UmlageProtokollItem>
	{	
		/// <summary>
		/// Initializes a new instance of the UmlageProtokollSet class.
		/// </summary>	
		public UmlageProtokollSet() {}
				
		/// <summary>
		/// Gets the entityType property for the UmlageProtokollSet class.
		/// </summary>									
		/// <returns>Returns the Type object of the UmlageProtokollItem.</returns>
		public override System.Type EntityType
		{
			// The set's EntityType names the item type. The adapter uses it to know which rows to
			// materialize into the set.
			get {
				return typeof(UmlageProtokollItem);
			}
		}	

		/// <summary>
		/// Populates an UmlageProtokollSet using simplified 'AND' based filter parameters.
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="mandant">The value of type System.Int16. Refers to the database column Mandant.</param> 
		/// <returns>Returns the UmlageProtokollSet.</returns>
		public static UmlageProtokollSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			// Returns every log of the client, committed rows only.
			return Fetch(adapter, mandant, false);
		}
		
		/// <summary>
		/// Populates an UmlageProtokollSet using simplified 'AND' based filter parameters.
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="mandant">The value of type System.Int16. Refers to the database column Mandant.</param> 
		/// <param name="uncommittedSnapshot">A bool value. to specify whether records that were changed but not committed should be included in the snapshot (only valid for SyBase adapter).</param>
		/// <returns>Returns the UmlageProtokollSet.</returns>
		public static UmlageProtokollSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList filter = new QueryParameterList();
			filter.UncommittedSnapshot = uncommittedSnapshot;
			// Mandant is the only filter, so all logs of every plan are loaded for this client.
			filter.AddClauseParameter("Mandant", mandant);
			
			// Every list fetch goes through the parameter-list overload.
			return Fetch(adapter, filter);
		}
				
		/// <summary>
		/// Use this method to get a <see cref="UmlageProtokollSet"/> content. Depending on the "parameters" you pass in, the <see cref="IEntityAdapter"/>
		/// object will fetch the requested database entries into the <see cref="UmlageProtokollSet"/>.	
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="parameters">The parameters object for the access to the database.</param> 
		/// <returns>UmlageProtokollSet.</returns>
		public static UmlageProtokollSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Call the data access layer.
			return adapter.Fetch<UmlageProtokollSet>(parameters);
		}

		/// <summary>
		/// Returns the <see cref="UmlageProtokollItem"/> corresponding to the specified unique (key) fields. The return value is null if no match is found.
		/// </summary>
		/// <param name="protID">The value of type System.Int16. Refers to the database column ProtID.</param>
		/// <param name="mandant">The value of type System.Int16. Refers to the database column Mandant.</param>
		/// <returns>Returns the UmlageProtokollItem.</returns>	
		public UmlageProtokollItem FindItem(System.Int16 protID, System.Int16 mandant)
		{
			// FindItem searches only the items already in memory and does not query the database.
			PredicatePropertyCollection filter;

			filter = new PredicatePropertyCollection();
			// Both key columns are compared. A set may contain only one client, but the search
			// does not assume that.
			filter.AddEquals("ProtID", protID);
			filter.AddEquals("Mandant", mandant);

			// Returns null when no item matches. If more than one matches, the first one found
			// wins.
			return FindFirst(filter);
		}	
	}
}
