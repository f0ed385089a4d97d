/*
 * Delegates create, fetch, delete and list calls for document-type entities to static methods on
 * the item and set types. Those methods are passed the base class's Adapter and a two-part key of
 * erpId and eRPArchiveID. Lists are not filtered by either key part.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	using System;

	using Renlarex.OfficeLine.Data;
	
	public class USysDMSDocumentTypeFactory : EntityFactory<USysDMSDocumentTypeItem, USysDMSDocumentTypeSet>
	{
		public USysDMSDocumentTypeFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		public USysDMSDocumentTypeItem Create(Int32 erpId, Int32 eRPArchiveID)
		{
			return USysDMSDocumentTypeItem.Create(this.Adapter, erpId, eRPArchiveID);
		}
		
		/// <summary>
		/// Every method here forwards the key in the order erpId, then eRPArchiveID. Both parts are
		/// Int32, so passing them swapped still compiles but addresses a different row.
		/// </summary>
		public USysDMSDocumentTypeItem GetItem(Int32 erpId, Int32 eRPArchiveID)
		{
			return USysDMSDocumentTypeItem.Fetch(this.Adapter, erpId, eRPArchiveID, false);
		}

		public USysDMSDocumentTypeItem GetItem(Int32 erpId, Int32 eRPArchiveID, Boolean uncommittedSnapshot)
		{
			return USysDMSDocumentTypeItem.Fetch(this.Adapter, erpId, eRPArchiveID, uncommittedSnapshot);
		}
		
		public Boolean Delete(Int32 erpId, Int32 eRPArchiveID)
		{
			return USysDMSDocumentTypeItem.Delete(this.Adapter, erpId, eRPArchiveID);
		}

		
		/// <summary>
		/// Passes false for uncommittedSnapshot and no key part.
		/// </summary>
		public USysDMSDocumentTypeSet GetList()
		{
			return USysDMSDocumentTypeSet.Fetch(this.Adapter, false);
		}
		
		public USysDMSDocumentTypeSet GetList(Boolean uncommittedSnapshot)
		{
			return USysDMSDocumentTypeSet.Fetch(this.Adapter, uncommittedSnapshot);
		}
	}
}
