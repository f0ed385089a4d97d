using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Typed factory for TempArtikelPlanungPerioden records. The key is connID, planID, datum and
	/// mandant, and it includes a DateTime.
	/// </summary>
	public class TempArtikelPlanungPeriodenFactory : EntityFactory<TempArtikelPlanungPeriodenItem, TempArtikelPlanungPeriodenSet>
	{
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="adapter"></param>
		public TempArtikelPlanungPeriodenFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Neuen Eintrag erstellen
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="planID"></param>
		/// <param name="datum"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public TempArtikelPlanungPeriodenItem Create (int connID,int planID,System.DateTime datum,short mandant)
		{
			// datum is part of the key, so the DateTime value must match exactly, including its
			// time part, to find the row again.
			return TempArtikelPlanungPeriodenItem.Create(Adapter, connID,planID,datum,mandant);
		}

		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="planID"></param>
		/// <param name="datum"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>		
		public TempArtikelPlanungPeriodenItem GetItem(int connID,int planID,System.DateTime datum,short mandant)
		{
			// This overload always passes false for uncommittedSnapshot.
			return TempArtikelPlanungPeriodenItem.Fetch(Adapter, connID,planID,datum,mandant, false);
		}
		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="planID"></param>
		/// <param name="datum"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>		
		public TempArtikelPlanungPeriodenItem GetItem(int connID,int planID,System.DateTime datum,short mandant, bool uncommittedSnapshot)
		{
			// Same key order, and uncommittedSnapshot is passed on unchanged.
			return TempArtikelPlanungPeriodenItem.Fetch(Adapter, connID,planID,datum,mandant, uncommittedSnapshot);
		}


		/// <summary>
		/// Eintrag anhand des Primärschlüssels löschen.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="planID"></param>
		/// <param name="datum"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public bool Delete(int connID,int planID,System.DateTime datum,short mandant)
		{
			// All four parts must match, including the exact datum.
			return TempArtikelPlanungPeriodenItem.Delete(Adapter, connID,planID,datum,mandant);
		}

		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public TempArtikelPlanungPeriodenSet GetList(short mandant)
		{
			// Filters by mandant only, not by connID or planID.
			return TempArtikelPlanungPeriodenSet.Fetch(Adapter, mandant, false); 
		}
		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>
		public TempArtikelPlanungPeriodenSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// The same as GetList(mandant) but with uncommittedSnapshot passed on.
			return TempArtikelPlanungPeriodenSet.Fetch(Adapter, mandant, uncommittedSnapshot); 
		}
	}
}
