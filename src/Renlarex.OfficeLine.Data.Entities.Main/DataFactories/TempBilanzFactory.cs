using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Typed factory for TempBilanz records. The key is four ints: connID, iD, colID and bericht.
	/// </summary>
	public class TempBilanzFactory : EntityFactory<TempBilanzItem, TempBilanzSet>
	{
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="adapter"></param>
		public TempBilanzFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Neuen Eintrag erstellen
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="iD"></param>
		/// <param name="colID"></param>
		/// <param name="bericht"></param>
		/// <returns></returns>
		public TempBilanzItem Create (int connID,int iD,int colID,int bericht)
		{
			// The order is connID, iD, colID, bericht. All four are ints, so a swap compiles
			// silently and addresses another cell.
			return TempBilanzItem.Create(Adapter, connID,iD,colID,bericht);
		}

		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="iD"></param>
		/// <param name="colID"></param>
		/// <param name="bericht"></param>
		/// <returns></returns>		
		public TempBilanzItem GetItem(int connID,int iD,int colID,int bericht)
		{
			// This overload always passes false for uncommittedSnapshot.
			return TempBilanzItem.Fetch(Adapter, connID,iD,colID,bericht, false);
		}
		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="iD"></param>
		/// <param name="colID"></param>
		/// <param name="bericht"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>		
		public TempBilanzItem GetItem(int connID,int iD,int colID,int bericht, bool uncommittedSnapshot)
		{
			// Same key order, and uncommittedSnapshot is passed on unchanged.
			return TempBilanzItem.Fetch(Adapter, connID,iD,colID,bericht, uncommittedSnapshot);
		}


		/// <summary>
		/// Eintrag anhand des Primärschlüssels löschen.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="iD"></param>
		/// <param name="colID"></param>
		/// <param name="bericht"></param>
		/// <returns></returns>
		public bool Delete(int connID,int iD,int colID,int bericht)
		{
			// Deletes only the row that matches all four ints.
			return TempBilanzItem.Delete(Adapter, connID,iD,colID,bericht);
		}

		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <returns></returns>
		public TempBilanzSet GetList()
		{
			// There is no connID or bericht filter.
			return TempBilanzSet.Fetch(Adapter, false); 
		}
		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>
		public TempBilanzSet GetList(bool uncommittedSnapshot)
		{
			// The same as GetList() but with uncommittedSnapshot passed on.
			return TempBilanzSet.Fetch(Adapter, uncommittedSnapshot); 
		}
	}
}
