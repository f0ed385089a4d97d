/*
 * Exposes create, fetch, delete and list calls for DMS user entities. Each call passes the base
 * class's Adapter to a static method on USysDMSUserItem or USysDMSUserSet. Items are identified by
 * archiveConfigurationID together with erpUserName, and lists cover all entries without a filter.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	using System;

	using Renlarex.OfficeLine.Data;
	
	public class USysDMSUserFactory : EntityFactory<USysDMSUserItem, USysDMSUserSet>
	{
		public USysDMSUserFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		public USysDMSUserItem Create(Int32 archiveConfigurationID, String erpUserName)
		{
			return USysDMSUserItem.Create(this.Adapter, archiveConfigurationID, erpUserName);
		}
		
		/// <summary>
		/// Passes false for uncommittedSnapshot. Both key parts go through in the order
		/// archiveConfigurationID, then erpUserName, the same order Create and Delete use.
		/// </summary>
		public USysDMSUserItem GetItem(Int32 archiveConfigurationID, String erpUserName)
		{
			return USysDMSUserItem.Fetch(this.Adapter, archiveConfigurationID, erpUserName, false);
		}

		public USysDMSUserItem GetItem(Int32 archiveConfigurationID, String erpUserName, Boolean uncommittedSnapshot)
		{
			return USysDMSUserItem.Fetch(this.Adapter, archiveConfigurationID, erpUserName, uncommittedSnapshot);
		}
		
		public Boolean Delete(Int32 archiveConfigurationID, String erpUserName)
		{
			return USysDMSUserItem.Delete(this.Adapter, archiveConfigurationID, erpUserName);
		}

		
		/// <summary>
		/// The list is not restricted to one archive configuration.
		/// </summary>
		public USysDMSUserSet GetList()
		{
			return USysDMSUserSet.Fetch(this.Adapter, false);
		}
		
		public USysDMSUserSet GetList(Boolean uncommittedSnapshot)
		{
			return USysDMSUserSet.Fetch(this.Adapter, uncommittedSnapshot);
		}
	}
}
