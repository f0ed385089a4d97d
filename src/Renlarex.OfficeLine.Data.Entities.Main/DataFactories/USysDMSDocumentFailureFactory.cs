/*
 * Forwards create, fetch, delete and list calls for document-failure entities to their item and
 * set types, keyed by the string backupDocumentFile. Each call carries the Adapter held by the
 * EntityFactory base. The string is passed through as given, with no trimming or validation here.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	using System;

	using Renlarex.OfficeLine.Data;
	
	public class USysDMSDocumentFailureFactory : EntityFactory<USysDMSDocumentFailureItem, USysDMSDocumentFailureSet>
	{
		public USysDMSDocumentFailureFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		public USysDMSDocumentFailureItem Create(String backupDocumentFile)
		{
			return USysDMSDocumentFailureItem.Create(this.Adapter, backupDocumentFile);
		}
		
		/// <summary>
		/// Shorthand for the two-argument overload with uncommittedSnapshot set to false. Null or
		/// empty strings reach Fetch unchanged, so their handling depends entirely on the item
		/// type.
		/// </summary>
		public USysDMSDocumentFailureItem GetItem(String backupDocumentFile)
		{
			return USysDMSDocumentFailureItem.Fetch(this.Adapter, backupDocumentFile, false);
		}

		public USysDMSDocumentFailureItem GetItem(String backupDocumentFile, Boolean uncommittedSnapshot)
		{
			return USysDMSDocumentFailureItem.Fetch(this.Adapter, backupDocumentFile, uncommittedSnapshot);
		}
		
		public Boolean Delete(String backupDocumentFile)
		{
			return USysDMSDocumentFailureItem.Delete(this.Adapter, backupDocumentFile);
		}

		
		/// <summary>
		/// The list takes no key part, so it is not narrowed to any backup file.
		/// </summary>
		public USysDMSDocumentFailureSet GetList()
		{
			return USysDMSDocumentFailureSet.Fetch(this.Adapter, false);
		}
		
		public USysDMSDocumentFailureSet GetList(Boolean uncommittedSnapshot)
		{
			return USysDMSDocumentFailureSet.Fetch(this.Adapter, uncommittedSnapshot);
		}
	}
}
