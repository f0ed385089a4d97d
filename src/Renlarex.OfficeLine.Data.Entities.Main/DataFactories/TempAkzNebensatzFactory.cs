using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Typed factory for TempAkzNebensatz records. The key is a single int iD, but the list is
	/// filtered by mandant.
	/// </summary>
	public class TempAkzNebensatzFactory : EntityFactory<TempAkzNebensatzItem, TempAkzNebensatzSet>
	{
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="adapter"></param>
		public TempAkzNebensatzFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Neuen Eintrag erstellen
		/// </summary>
		/// <returns></returns>
		public TempAkzNebensatzItem Create ()
		{
			// Create takes no key. The iD is not set here.
			return TempAkzNebensatzItem.Create(Adapter);
		}

		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="iD"></param>
		/// <returns></returns>		
		public TempAkzNebensatzItem GetItem(int iD)
		{
			// This overload always passes false for uncommittedSnapshot.
			return TempAkzNebensatzItem.Fetch(Adapter, iD, false);
		}
		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="iD"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>		
		public TempAkzNebensatzItem GetItem(int iD, bool uncommittedSnapshot)
		{
			// The iD alone addresses one row.
			return TempAkzNebensatzItem.Fetch(Adapter, iD, uncommittedSnapshot);
		}


		/// <summary>
		/// Eintrag anhand des Primärschlüssels löschen.
		/// </summary>
		/// <param name="iD"></param>
		/// <returns></returns>
		public bool Delete(int iD)
		{
			// Deletes by iD alone, with no mandant.
			return TempAkzNebensatzItem.Delete(Adapter, iD);
		}

		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public TempAkzNebensatzSet GetList(short mandant)
		{
			// The list is filtered by mandant, unlike GetItem and Delete.
			return TempAkzNebensatzSet.Fetch(Adapter, mandant, false); 
		}
		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>
		public TempAkzNebensatzSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// The same as GetList(mandant) but with uncommittedSnapshot passed on.
			return TempAkzNebensatzSet.Fetch(Adapter, mandant, uncommittedSnapshot); 
		}
	}
}
