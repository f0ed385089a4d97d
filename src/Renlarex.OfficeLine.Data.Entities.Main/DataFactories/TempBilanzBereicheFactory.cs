using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Typed factory for TempBilanzBereiche records. The key is connID and kontoVon.
	/// </summary>
	public class TempBilanzBereicheFactory : EntityFactory<TempBilanzBereicheItem, TempBilanzBereicheSet>
	{
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="adapter"></param>
		public TempBilanzBereicheFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Neuen Eintrag erstellen
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="kontoVon"></param>
		/// <returns></returns>
		public TempBilanzBereicheItem Create (int connID,string kontoVon)
		{
			// The key order is connID, then kontoVon.
			return TempBilanzBereicheItem.Create(Adapter, connID,kontoVon);
		}

		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="kontoVon"></param>
		/// <returns></returns>		
		public TempBilanzBereicheItem GetItem(int connID,string kontoVon)
		{
			// This overload always passes false for uncommittedSnapshot.
			return TempBilanzBereicheItem.Fetch(Adapter, connID,kontoVon, false);
		}
		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="kontoVon"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>		
		public TempBilanzBereicheItem GetItem(int connID,string kontoVon, bool uncommittedSnapshot)
		{
			// The uncommittedSnapshot flag goes to TempBilanzBereicheItem.Fetch unchanged.
			return TempBilanzBereicheItem.Fetch(Adapter, connID,kontoVon, uncommittedSnapshot);
		}


		/// <summary>
		/// Eintrag anhand des Primärschlüssels löschen.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="kontoVon"></param>
		/// <returns></returns>
		public bool Delete(int connID,string kontoVon)
		{
			// Needs both connID and kontoVon.
			return TempBilanzBereicheItem.Delete(Adapter, connID,kontoVon);
		}

		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <returns></returns>
		public TempBilanzBereicheSet GetList()
		{
			// There is no connID filter, so all rows are returned.
			return TempBilanzBereicheSet.Fetch(Adapter, false); 
		}
		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>
		public TempBilanzBereicheSet GetList(bool uncommittedSnapshot)
		{
			// The same as GetList() but with uncommittedSnapshot passed on.
			return TempBilanzBereicheSet.Fetch(Adapter, uncommittedSnapshot); 
		}
	}
}
