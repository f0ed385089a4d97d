using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Typed factory for SyncInfoResource records. The key is syncInfoResourceID together with
	/// mandant, so an ID is only unique within a company.
	/// </summary>
	public class SyncInfoResourceFactory : EntityFactory<SyncInfoResourceItem, SyncInfoResourceSet>
	{
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="adapter"></param>
		public SyncInfoResourceFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Neuen Eintrag erstellen
		/// </summary>
		/// <param name="syncInfoResourceID"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public SyncInfoResourceItem Create (int syncInfoResourceID,short mandant)
		{
			// The ID comes first, then mandant. The same pair addresses the record in GetItem and
			// Delete.
			return SyncInfoResourceItem.Create(Adapter, syncInfoResourceID,mandant);
		}

		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="syncInfoResourceID"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>		
		public SyncInfoResourceItem GetItem(int syncInfoResourceID,short mandant)
		{
			// This overload always passes false for uncommittedSnapshot.
			return SyncInfoResourceItem.Fetch(Adapter, syncInfoResourceID,mandant, false);
		}
		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="syncInfoResourceID"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>		
		public SyncInfoResourceItem GetItem(int syncInfoResourceID,short mandant, bool uncommittedSnapshot)
		{
			// The uncommittedSnapshot flag goes to SyncInfoResourceItem.Fetch unchanged.
			return SyncInfoResourceItem.Fetch(Adapter, syncInfoResourceID,mandant, uncommittedSnapshot);
		}


		/// <summary>
		/// Eintrag anhand des Primärschlüssels löschen.
		/// </summary>
		/// <param name="syncInfoResourceID"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public bool Delete(int syncInfoResourceID,short mandant)
		{
			// Needs both the ID and mandant.
			return SyncInfoResourceItem.Delete(Adapter, syncInfoResourceID,mandant);
		}

		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public SyncInfoResourceSet GetList(short mandant)
		{
			// Filters only by mandant.
			return SyncInfoResourceSet.Fetch(Adapter, mandant, false); 
		}
		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>
		public SyncInfoResourceSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// The same as GetList(mandant) but with uncommittedSnapshot passed on.
			return SyncInfoResourceSet.Fetch(Adapter, mandant, uncommittedSnapshot); 
		}
	}
}
