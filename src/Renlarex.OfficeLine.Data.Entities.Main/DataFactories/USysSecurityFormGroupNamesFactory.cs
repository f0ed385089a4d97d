/*
 * Exposes create, fetch, delete and list calls for security form group name entities keyed by an
 * Int32 groupID. Each method forwards the Adapter from the EntityFactory base to
 * USysSecurityFormGroupNamesItem or USysSecurityFormGroupNamesSet.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	using System;

	using Renlarex.OfficeLine.Data;
	
	public class USysSecurityFormGroupNamesFactory : EntityFactory<USysSecurityFormGroupNamesItem, USysSecurityFormGroupNamesSet>
	{
		public USysSecurityFormGroupNamesFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		/// <summary>
		/// The caller supplies groupID. The same Int32 groupID also keys the form-group entries
		/// filtered by USysSecurityFormGroupsFactory.GetListByUSysSecurityFormGroupNames.
		/// </summary>
		public USysSecurityFormGroupNamesItem Create(Int32 groupID)
		{
			return USysSecurityFormGroupNamesItem.Create(this.Adapter, groupID);
		}
		
		/// <summary>
		/// Defaults uncommittedSnapshot to false.
		/// </summary>
		public USysSecurityFormGroupNamesItem GetItem(Int32 groupID)
		{
			return USysSecurityFormGroupNamesItem.Fetch(this.Adapter, groupID, false);
		}

		public USysSecurityFormGroupNamesItem GetItem(Int32 groupID, Boolean uncommittedSnapshot)
		{
			return USysSecurityFormGroupNamesItem.Fetch(this.Adapter, groupID, uncommittedSnapshot);
		}
		
		public Boolean Delete(Int32 groupID)
		{
			return USysSecurityFormGroupNamesItem.Delete(this.Adapter, groupID);
		}

		
		/// <summary>
		/// Lists all group names without a filter.
		/// </summary>
		public USysSecurityFormGroupNamesSet GetList()
		{
			return USysSecurityFormGroupNamesSet.Fetch(this.Adapter, false);
		}
		
		public USysSecurityFormGroupNamesSet GetList(Boolean uncommittedSnapshot)
		{
			return USysSecurityFormGroupNamesSet.Fetch(this.Adapter, uncommittedSnapshot);
		}
	}
}
