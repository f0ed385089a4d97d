using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Typed factory for TempArtikelPlanungPrint records. The key is connID and posID.
	/// </summary>
	public class TempArtikelPlanungPrintFactory : EntityFactory<TempArtikelPlanungPrintItem, TempArtikelPlanungPrintSet>
	{
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="adapter"></param>
		public TempArtikelPlanungPrintFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Neuen Eintrag erstellen
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="posID"></param>
		/// <returns></returns>
		public TempArtikelPlanungPrintItem Create (int connID,int posID)
		{
			// The key order is connID, then posID. Both are ints, so swapping them compiles
			// silently.
			return TempArtikelPlanungPrintItem.Create(Adapter, connID,posID);
		}

		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="posID"></param>
		/// <returns></returns>		
		public TempArtikelPlanungPrintItem GetItem(int connID,int posID)
		{
			// This overload always passes false for uncommittedSnapshot.
			return TempArtikelPlanungPrintItem.Fetch(Adapter, connID,posID, false);
		}
		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="posID"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>		
		public TempArtikelPlanungPrintItem GetItem(int connID,int posID, bool uncommittedSnapshot)
		{
			// The uncommittedSnapshot flag goes to TempArtikelPlanungPrintItem.Fetch unchanged.
			return TempArtikelPlanungPrintItem.Fetch(Adapter, connID,posID, uncommittedSnapshot);
		}


		/// <summary>
		/// Eintrag anhand des Primärschlüssels löschen.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="posID"></param>
		/// <returns></returns>
		public bool Delete(int connID,int posID)
		{
			// Needs both connID and posID.
			return TempArtikelPlanungPrintItem.Delete(Adapter, connID,posID);
		}

		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <returns></returns>
		public TempArtikelPlanungPrintSet GetList()
		{
			// There is no connID filter, so all rows are returned.
			return TempArtikelPlanungPrintSet.Fetch(Adapter, false); 
		}
		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>
		public TempArtikelPlanungPrintSet GetList(bool uncommittedSnapshot)
		{
			// The same as GetList() but with uncommittedSnapshot passed on.
			return TempArtikelPlanungPrintSet.Fetch(Adapter, uncommittedSnapshot); 
		}
	}
}
