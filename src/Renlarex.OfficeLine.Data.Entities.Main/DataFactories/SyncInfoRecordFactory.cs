using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Typed factory for SyncInfoRecord records. The key is syncInfoRecordID together with mandant,
	/// so the same ID may appear once per company.
	/// </summary>
	public class SyncInfoRecordFactory : EntityFactory<SyncInfoRecordItem, SyncInfoRecordSet>
	{
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="adapter"></param>
		public SyncInfoRecordFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Neuen Eintrag erstellen
		/// </summary>
		/// <param name="syncInfoRecordID"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public SyncInfoRecordItem Create (int syncInfoRecordID,short mandant)
		{
			// The ID comes first, then mandant. Both are needed to find the record again.
			return SyncInfoRecordItem.Create(Adapter, syncInfoRecordID,mandant);
		}

		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="syncInfoRecordID"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>		
		public SyncInfoRecordItem GetItem(int syncInfoRecordID,short mandant)
		{
			// This overload always passes false for uncommittedSnapshot.
			return SyncInfoRecordItem.Fetch(Adapter, syncInfoRecordID,mandant, false);
		}
		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="syncInfoRecordID"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>		
		public SyncInfoRecordItem GetItem(int syncInfoRecordID,short mandant, bool uncommittedSnapshot)
		{
			// The uncommittedSnapshot flag goes to SyncInfoRecordItem.Fetch unchanged.
			return SyncInfoRecordItem.Fetch(Adapter, syncInfoRecordID,mandant, uncommittedSnapshot);
		}


		/// <summary>
		/// Eintrag anhand des Primärschlüssels löschen.
		/// </summary>
		/// <param name="syncInfoRecordID"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public bool Delete(int syncInfoRecordID,short mandant)
		{
			// Both key parts are required. The ID alone does not address one record.
			return SyncInfoRecordItem.Delete(Adapter, syncInfoRecordID,mandant);
		}

		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public SyncInfoRecordSet GetList(short mandant)
		{
			// Filters only by mandant and spans all IDs of that company.
			return SyncInfoRecordSet.Fetch(Adapter, mandant, false); 
		}
		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>
		public SyncInfoRecordSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// The same as GetList(mandant) but with uncommittedSnapshot passed on.
			return SyncInfoRecordSet.Fetch(Adapter, mandant, uncommittedSnapshot); 
		}
	}
}
