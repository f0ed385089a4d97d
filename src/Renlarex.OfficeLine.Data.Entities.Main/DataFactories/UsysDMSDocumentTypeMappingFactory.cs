/*
 * Delegates create, fetch, delete and list calls for DMS document-type mapping entities to their
 * item and set types, passing the Adapter from the EntityFactory base. Items are keyed by
 * archiveConfigurationID and erpDocumentType. Lists cover every mapping without a filter.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	using System;

	using Renlarex.OfficeLine.Data;
	
	public class UsysDMSDocumentTypeMappingFactory : EntityFactory<UsysDMSDocumentTypeMappingItem, UsysDMSDocumentTypeMappingSet>
	{
		public UsysDMSDocumentTypeMappingFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		public UsysDMSDocumentTypeMappingItem Create(Int32 archiveConfigurationID, String erpDocumentType)
		{
			return UsysDMSDocumentTypeMappingItem.Create(this.Adapter, archiveConfigurationID, erpDocumentType);
		}
		
		/// <summary>
		/// Defaults uncommittedSnapshot to false. The key parts are forwarded in the order
		/// archiveConfigurationID, erpDocumentType, as in Create and Delete.
		/// </summary>
		public UsysDMSDocumentTypeMappingItem GetItem(Int32 archiveConfigurationID, String erpDocumentType)
		{
			return UsysDMSDocumentTypeMappingItem.Fetch(this.Adapter, archiveConfigurationID, erpDocumentType, false);
		}

		public UsysDMSDocumentTypeMappingItem GetItem(Int32 archiveConfigurationID, String erpDocumentType, Boolean uncommittedSnapshot)
		{
			return UsysDMSDocumentTypeMappingItem.Fetch(this.Adapter, archiveConfigurationID, erpDocumentType, uncommittedSnapshot);
		}
		
		public Boolean Delete(Int32 archiveConfigurationID, String erpDocumentType)
		{
			return UsysDMSDocumentTypeMappingItem.Delete(this.Adapter, archiveConfigurationID, erpDocumentType);
		}

		
		/// <summary>
		/// Not narrowed by archiveConfigurationID, so mappings for every configuration are fetched
		/// together.
		/// </summary>
		public UsysDMSDocumentTypeMappingSet GetList()
		{
			return UsysDMSDocumentTypeMappingSet.Fetch(this.Adapter, false);
		}
		
		public UsysDMSDocumentTypeMappingSet GetList(Boolean uncommittedSnapshot)
		{
			return UsysDMSDocumentTypeMappingSet.Fetch(this.Adapter, uncommittedSnapshot);
		}
	}
}
