using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Typed factory for TempAbfArtGrpListeSortiert records. The key has five parts: connID,
	/// artikelgruppe, hauptartikelgruppe, mandant and vaterartikelgruppe. Three of them are
	/// strings, so their order matters most.
	/// </summary>
	public class TempAbfArtGrpListeSortiertFactory : EntityFactory<TempAbfArtGrpListeSortiertItem, TempAbfArtGrpListeSortiertSet>
	{
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="adapter"></param>
		public TempAbfArtGrpListeSortiertFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Neuen Eintrag erstellen
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="artikelgruppe"></param>
		/// <param name="hauptartikelgruppe"></param>
		/// <param name="mandant"></param>
		/// <param name="vaterartikelgruppe"></param>
		/// <returns></returns>
		public TempAbfArtGrpListeSortiertItem Create (int connID,string artikelgruppe,string hauptartikelgruppe,short mandant,string vaterartikelgruppe)
		{
			// The order is connID, artikelgruppe, hauptartikelgruppe, mandant, vaterartikelgruppe,
			// with mandant fourth and not last. The three string arguments can be swapped without
			// a compile error.
			return TempAbfArtGrpListeSortiertItem.Create(Adapter, connID,artikelgruppe,hauptartikelgruppe,mandant,vaterartikelgruppe);
		}

		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="artikelgruppe"></param>
		/// <param name="hauptartikelgruppe"></param>
		/// <param name="mandant"></param>
		/// <param name="vaterartikelgruppe"></param>
		/// <returns></returns>		
		public TempAbfArtGrpListeSortiertItem GetItem(int connID,string artikelgruppe,string hauptartikelgruppe,short mandant,string vaterartikelgruppe)
		{
			// All five key parts must match. This overload always passes false for
			// uncommittedSnapshot.
			return TempAbfArtGrpListeSortiertItem.Fetch(Adapter, connID,artikelgruppe,hauptartikelgruppe,mandant,vaterartikelgruppe, false);
		}
		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="artikelgruppe"></param>
		/// <param name="hauptartikelgruppe"></param>
		/// <param name="mandant"></param>
		/// <param name="vaterartikelgruppe"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>		
		public TempAbfArtGrpListeSortiertItem GetItem(int connID,string artikelgruppe,string hauptartikelgruppe,short mandant,string vaterartikelgruppe, bool uncommittedSnapshot)
		{
			// Same key order as Create, and uncommittedSnapshot is passed on unchanged.
			return TempAbfArtGrpListeSortiertItem.Fetch(Adapter, connID,artikelgruppe,hauptartikelgruppe,mandant,vaterartikelgruppe, uncommittedSnapshot);
		}


		/// <summary>
		/// Eintrag anhand des Primärschlüssels löschen.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="artikelgruppe"></param>
		/// <param name="hauptartikelgruppe"></param>
		/// <param name="mandant"></param>
		/// <param name="vaterartikelgruppe"></param>
		/// <returns></returns>
		public bool Delete(int connID,string artikelgruppe,string hauptartikelgruppe,short mandant,string vaterartikelgruppe)
		{
			// Deletes only the row that matches all five key parts.
			return TempAbfArtGrpListeSortiertItem.Delete(Adapter, connID,artikelgruppe,hauptartikelgruppe,mandant,vaterartikelgruppe);
		}

		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public TempAbfArtGrpListeSortiertSet GetList(short mandant)
		{
			// Filters by mandant only, not by connID. Rows from every connID of the company are
			// returned.
			return TempAbfArtGrpListeSortiertSet.Fetch(Adapter, mandant, false); 
		}
		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>
		public TempAbfArtGrpListeSortiertSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// The same as GetList(mandant) but with uncommittedSnapshot passed on.
			return TempAbfArtGrpListeSortiertSet.Fetch(Adapter, mandant, uncommittedSnapshot); 
		}
	}
}
