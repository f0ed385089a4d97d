using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Typed factory for SyncInfoError records. The key is a single int errID, with no mandant on
	/// any call.
	/// </summary>
	public class SyncInfoErrorFactory : EntityFactory<SyncInfoErrorItem, SyncInfoErrorSet>
	{
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="adapter"></param>
		public SyncInfoErrorFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Neuen Eintrag erstellen
		/// </summary>
		/// <returns></returns>
		public SyncInfoErrorItem Create ()
		{
			// Create takes no key. errID is not set here.
			return SyncInfoErrorItem.Create(Adapter);
		}

		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="errID"></param>
		/// <returns></returns>		
		public SyncInfoErrorItem GetItem(int errID)
		{
			// This overload always passes false for uncommittedSnapshot.
			return SyncInfoErrorItem.Fetch(Adapter, errID, false);
		}
		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="errID"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>		
		public SyncInfoErrorItem GetItem(int errID, bool uncommittedSnapshot)
		{
			// errID is the whole key for the fetch.
			return SyncInfoErrorItem.Fetch(Adapter, errID, uncommittedSnapshot);
		}


		/// <summary>
		/// Eintrag anhand des Primärschlüssels löschen.
		/// </summary>
		/// <param name="errID"></param>
		/// <returns></returns>
		public bool Delete(int errID)
		{
			// Deletes by errID alone.
			return SyncInfoErrorItem.Delete(Adapter, errID);
		}

		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <returns></returns>
		public SyncInfoErrorSet GetList()
		{
			// No mandant argument, so the fetch is not limited to a company.
			return SyncInfoErrorSet.Fetch(Adapter, false); 
		}
		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>
		public SyncInfoErrorSet GetList(bool uncommittedSnapshot)
		{
			// The same as GetList() but with uncommittedSnapshot passed on.
			return SyncInfoErrorSet.Fetch(Adapter, uncommittedSnapshot); 
		}
	}
}
