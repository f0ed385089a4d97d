/*
 * Forwards create, fetch, delete and list calls for security form group entities keyed by groupID,
 * formName and controlKey, passing the Adapter held by the base class. Beyond the unfiltered
 * lists, two lookups select entries by part of the key: groupID alone, or formName with
 * controlKey.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	using System;

	using Renlarex.OfficeLine.Data;
	
	public class USysSecurityFormGroupsFactory : EntityFactory<USysSecurityFormGroupsItem, USysSecurityFormGroupsSet>
	{
		public USysSecurityFormGroupsFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		/// <summary>
		/// The key order is groupID, formName, controlKey. formName and controlKey are both
		/// strings, so swapping them compiles without error.
		/// </summary>
		public USysSecurityFormGroupsItem Create(Int32 groupID, String formName, String controlKey)
		{
			return USysSecurityFormGroupsItem.Create(this.Adapter, groupID, formName, controlKey);
		}
		
		/// <summary>
		/// Passes false for uncommittedSnapshot.
		/// </summary>
		public USysSecurityFormGroupsItem GetItem(Int32 groupID, String formName, String controlKey)
		{
			return USysSecurityFormGroupsItem.Fetch(this.Adapter, groupID, formName, controlKey, false);
		}

		public USysSecurityFormGroupsItem GetItem(Int32 groupID, String formName, String controlKey, Boolean uncommittedSnapshot)
		{
			return USysSecurityFormGroupsItem.Fetch(this.Adapter, groupID, formName, controlKey, uncommittedSnapshot);
		}
		
		public Boolean Delete(Int32 groupID, String formName, String controlKey)
		{
			return USysSecurityFormGroupsItem.Delete(this.Adapter, groupID, formName, controlKey);
		}

		
		public USysSecurityFormGroupsSet GetList()
		{
			return USysSecurityFormGroupsSet.Fetch(this.Adapter, false);
		}
		
		public USysSecurityFormGroupsSet GetList(Boolean uncommittedSnapshot)
		{
			return USysSecurityFormGroupsSet.Fetch(this.Adapter, uncommittedSnapshot);
		}
		
		/// <summary>
		/// Filters by the groupID part of the key alone. There is no overload that defaults
		/// uncommittedSnapshot, so callers must pass it.
		/// </summary>
		public USysSecurityFormGroupsSet GetListByUSysSecurityFormGroupNames(Int32 groupID, Boolean uncommittedSnapshot)
		{
			return USysSecurityFormGroupsSet.FetchByUSysSecurityFormGroupNames(this.Adapter, groupID, uncommittedSnapshot);
		}	
		
		/// <summary>
		/// Filters by the formName and controlKey parts of the key, ignoring groupID, and likewise
		/// requires uncommittedSnapshot from the caller.
		/// </summary>
		public USysSecurityFormGroupsSet GetListByUSysSecurityFormOptions(String formName, String controlKey, Boolean uncommittedSnapshot)
		{
			return USysSecurityFormGroupsSet.FetchByUSysSecurityFormOptions(this.Adapter, formName, controlKey, uncommittedSnapshot);
		}
	}
}
