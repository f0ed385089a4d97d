using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Typed factory for Steuerjournal records. The key is a single int iD, yet the list is still
	/// filtered by mandant.
	/// </summary>
	public class SteuerjournalFactory : EntityFactory<SteuerjournalItem, SteuerjournalSet>
	{
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="adapter"></param>
		public SteuerjournalFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Neuen Eintrag erstellen
		/// </summary>
		/// <returns></returns>
		public SteuerjournalItem Create ()
		{
			// Create takes no key. The iD is not set here, so any value it gets comes from
			// SteuerjournalItem.Create or the adapter.
			return SteuerjournalItem.Create(Adapter);
		}

		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="iD"></param>
		/// <returns></returns>		
		public SteuerjournalItem GetItem(int iD)
		{
			// This overload always passes false for uncommittedSnapshot.
			return SteuerjournalItem.Fetch(Adapter, iD, false);
		}
		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="iD"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>		
		public SteuerjournalItem GetItem(int iD, bool uncommittedSnapshot)
		{
			// The iD is the whole key, so no mandant is needed to fetch a single entry.
			return SteuerjournalItem.Fetch(Adapter, iD, uncommittedSnapshot);
		}


		/// <summary>
		/// Eintrag anhand des Primärschlüssels löschen.
		/// </summary>
		/// <param name="iD"></param>
		/// <returns></returns>
		public bool Delete(int iD)
		{
			// Deletes by iD alone. No mandant is passed to SteuerjournalItem.Delete.
			return SteuerjournalItem.Delete(Adapter, iD);
		}

		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public SteuerjournalSet GetList(short mandant)
		{
			// Unlike GetItem and Delete, the list is filtered by mandant.
			return SteuerjournalSet.Fetch(Adapter, mandant, false); 
		}
		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>
		public SteuerjournalSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// The same as GetList(mandant) but with uncommittedSnapshot passed on.
			return SteuerjournalSet.Fetch(Adapter, mandant, uncommittedSnapshot); 
		}
	}
}
