using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Collection for Umlage Protokoll Details.
	/// This collection implements a strongly typed collection of <see cref="UmlageProtokollDetailItem"/> objects and inherits the generic
	/// collection class <see cref="EntitySet"/>.
	/// </summary>	
	[Serializable]
	public class UmlageProtokollDetailSet : EntitySet<UmlageProtokollDetailItem>
	{	
		/// <summary>
		/// Initializes a new instance of the UmlageProtokollDetailSet class.
		/// </summary>	
		public UmlageProtokollDetailSet() {}
				
		/// <summary>
		/// Gets the entityType property for the UmlageProtokollDetailSet class.
		/// </summary>									
		/// <returns>Returns the Type object of the UmlageProtokollDetailItem.</returns>
		public override System.Type EntityType
		{
			get {
				return typeof(UmlageProtokollDetailItem);
			}
		}	

		/// <summary>
		/// Populates an UmlageProtokollDetailSet using simplified 'AND' based filter parameters.
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="mandant">The value of type System.Int16. Refers to the database column Mandant.</param> 
		/// <returns>Returns the UmlageProtokollDetailSet.</returns>
		public static UmlageProtokollDetailSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			// Defaults to excluding uncommitted changes, so only committed rows for this client
			// come back.
			return Fetch(adapter, mandant, false);
		}
		
		/// <summary>
		/// Populates an UmlageProtokollDetailSet using simplified 'AND' based filter parameters.
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="mandant">The value of type System.Int16. Refers to the database column Mandant.</param> 
		/// <param name="uncommittedSnapshot">A bool value. to specify whether records that were changed but not committed should be included in the snapshot (only valid for SyBase adapter).</param>
		/// <returns>Returns the UmlageProtokollDetailSet.</returns>
		public static UmlageProtokollDetailSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
			// Each clause parameter is joined with AND, so this returns every detail line of the
			// client across all logs.
			QueryParameterList filter = new QueryParameterList();
			filter.UncommittedSnapshot = uncommittedSnapshot;
			filter.AddClauseParameter("Mandant", mandant);
			
			// All overloads funnel into this one call, so any filter change belongs in the
			// parameter list and not in a separate query path.
			return Fetch(adapter, filter);
		}
				
		/// <summary>
		/// Use this method to get a <see cref="UmlageProtokollDetailSet"/> content. Depending on the "parameters" you pass in, the <see cref="IEntityAdapter"/>
		/// object will fetch the requested database entries into the <see cref="UmlageProtokollDetailSet"/>.	
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="parameters">The parameters object for the access to the database.</param> 
		/// <returns>UmlageProtokollDetailSet.</returns>
		public static UmlageProtokollDetailSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Call the data access layer.
			return adapter.Fetch<UmlageProtokollDetailSet>(parameters);
		}

		/// <summary>
		/// Returns the <see cref="UmlageProtokollDetailItem"/> corresponding to the "iD". The return value is null if no match is found.
		/// </summary>
		/// <param name="iD">The value of type System.Int32. Refers to the database column ID.</param>
		/// <returns>Returns the UmlageProtokollDetailItem.</returns>	
		public UmlageProtokollDetailItem FindItem(System.Int32 iD)
		{
			// Matches on ID alone within rows already loaded in this set. It runs no query and
			// returns null when nothing matches.
			return FindFirst("ID", iD);
		}	
		/// <summary>
		/// Populates an UmlageProtokollDetailSet using simplified 'AND' based filter parameters.
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="protID">The value of type System.Int16. Refers to the database column ProtID.</param> 
		/// <param name="mandant">The value of type System.Int16. Refers to the database column Mandant.</param> 
		/// <param name="uncommittedSnapshot">A bool value. to specify whether records that were changed but not committed should be included in the snapshot (only valid for SyBase adapter).</param>
		/// <returns>Returns the UmlageProtokollDetailSet.</returns>
		public static UmlageProtokollDetailSet Fetch(IEntityAdapter adapter, System.Int16 protID, System.Int16 mandant, bool uncommittedSnapshot)
		{
			// This overload backs the lazy child collection of a log item. ProtID and Mandant
			// together narrow the result to one log of one client.
			QueryParameterList filter = new QueryParameterList();
			filter.UncommittedSnapshot = uncommittedSnapshot;
			// ProtID by itself is not unique across clients, so the Mandant clause below must stay
			// in the filter.
			filter.AddClauseParameter("ProtID", protID);
			filter.AddClauseParameter("Mandant", mandant);
			
			return Fetch(adapter, filter);
		}
	}
}
