/*
 * Forwards create, fetch, delete and list calls for document-type index entities, adding the
 * Adapter held by the EntityFactory base. Items use a three-part Int32 key of erpId, erpArchiveID
 * and documentTypeID, passed in that same order by every method. Lists take no key part.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	using System;

	using Renlarex.OfficeLine.Data;
	
	public class USysDMSDocumentTypeIndexesFactory : EntityFactory<USysDMSDocumentTypeIndexesItem, USysDMSDocumentTypeIndexesSet>
	{
		public USysDMSDocumentTypeIndexesFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		/// <summary>
		/// All three key parts share the Int32 type and are positional. A swapped erpArchiveID and
		/// documentTypeID therefore compiles without error yet names another row.
		/// </summary>
		public USysDMSDocumentTypeIndexesItem Create(Int32 erpId, Int32 erpArchiveID, Int32 documentTypeID)
		{
			return USysDMSDocumentTypeIndexesItem.Create(this.Adapter, erpId, erpArchiveID, documentTypeID);
		}
		
		/// <summary>
		/// Defaults uncommittedSnapshot to false and otherwise matches the four-argument overload.
		/// </summary>
		public USysDMSDocumentTypeIndexesItem GetItem(Int32 erpId, Int32 erpArchiveID, Int32 documentTypeID)
		{
			return USysDMSDocumentTypeIndexesItem.Fetch(this.Adapter, erpId, erpArchiveID, documentTypeID, false);
		}

		public USysDMSDocumentTypeIndexesItem GetItem(Int32 erpId, Int32 erpArchiveID, Int32 documentTypeID, Boolean uncommittedSnapshot)
		{
			return USysDMSDocumentTypeIndexesItem.Fetch(this.Adapter, erpId, erpArchiveID, documentTypeID, uncommittedSnapshot);
		}
		
		public Boolean Delete(Int32 erpId, Int32 erpArchiveID, Int32 documentTypeID)
		{
			return USysDMSDocumentTypeIndexesItem.Delete(this.Adapter, erpId, erpArchiveID, documentTypeID);
		}

		
		/// <summary>
		/// No overload narrows the list by erpId or any other key part; callers needing a subset
		/// must filter the returned set.
		/// </summary>
		public USysDMSDocumentTypeIndexesSet GetList()
		{
			return USysDMSDocumentTypeIndexesSet.Fetch(this.Adapter, false);
		}
		
		public USysDMSDocumentTypeIndexesSet GetList(Boolean uncommittedSnapshot)
		{
			return USysDMSDocumentTypeIndexesSet.Fetch(this.Adapter, uncommittedSnapshot);
		}
	}
}
