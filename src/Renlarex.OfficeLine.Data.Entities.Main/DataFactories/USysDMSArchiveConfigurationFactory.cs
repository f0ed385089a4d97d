/*
 * Routes create, fetch, delete and list requests for archive configuration entities to static
 * methods on the item and set types. Each method passes along the base class's Adapter. Items are
 * looked up and deleted by an Int32 iD, and lists are unfiltered.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	using System;

	using Renlarex.OfficeLine.Data;
	
	public class USysDMSArchiveConfigurationFactory : EntityFactory<USysDMSArchiveConfigurationItem, USysDMSArchiveConfigurationSet>
	{
		public USysDMSArchiveConfigurationFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		/// <summary>
		/// Takes no key, unlike GetItem and Delete, which need iD. Any iD on the new item is left
		/// to USysDMSArchiveConfigurationItem.Create, because this call supplies none.
		/// </summary>
		public USysDMSArchiveConfigurationItem Create()
		{
			return USysDMSArchiveConfigurationItem.Create(this.Adapter);
		}
		
		public USysDMSArchiveConfigurationItem GetItem(Int32 iD)
		{
			return USysDMSArchiveConfigurationItem.Fetch(this.Adapter, iD, false);
		}

		public USysDMSArchiveConfigurationItem GetItem(Int32 iD, Boolean uncommittedSnapshot)
		{
			return USysDMSArchiveConfigurationItem.Fetch(this.Adapter, iD, uncommittedSnapshot);
		}
		
		public Boolean Delete(Int32 iD)
		{
			return USysDMSArchiveConfigurationItem.Delete(this.Adapter, iD);
		}

		
		/// <summary>
		/// Returns the unfiltered set and passes false for uncommittedSnapshot.
		/// </summary>
		public USysDMSArchiveConfigurationSet GetList()
		{
			return USysDMSArchiveConfigurationSet.Fetch(this.Adapter, false);
		}
		
		public USysDMSArchiveConfigurationSet GetList(Boolean uncommittedSnapshot)
		{
			return USysDMSArchiveConfigurationSet.Fetch(this.Adapter, uncommittedSnapshot);
		}
	}
}
