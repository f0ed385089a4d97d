using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Typed factory for TempAnlagenspiegel records. The key is kto, anlage, jahr and connID, with
	/// connID last, unlike the other temp factories.
	/// </summary>
	public class TempAnlagenspiegelFactory : EntityFactory<TempAnlagenspiegelItem, TempAnlagenspiegelSet>
	{
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="adapter"></param>
		public TempAnlagenspiegelFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Neuen Eintrag erstellen
		/// </summary>
		/// <param name="kto"></param>
		/// <param name="anlage"></param>
		/// <param name="jahr"></param>
		/// <param name="connID"></param>
		/// <returns></returns>
		public TempAnlagenspiegelItem Create (string kto,string anlage,short jahr,int connID)
		{
			// The order is kto, anlage, jahr (short), connID. Here connID is last, where most temp
			// factories put it first.
			return TempAnlagenspiegelItem.Create(Adapter, kto,anlage,jahr,connID);
		}

		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="kto"></param>
		/// <param name="anlage"></param>
		/// <param name="jahr"></param>
		/// <param name="connID"></param>
		/// <returns></returns>		
		public TempAnlagenspiegelItem GetItem(string kto,string anlage,short jahr,int connID)
		{
			// This overload always passes false for uncommittedSnapshot.
			return TempAnlagenspiegelItem.Fetch(Adapter, kto,anlage,jahr,connID, false);
		}
		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="kto"></param>
		/// <param name="anlage"></param>
		/// <param name="jahr"></param>
		/// <param name="connID"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>		
		public TempAnlagenspiegelItem GetItem(string kto,string anlage,short jahr,int connID, bool uncommittedSnapshot)
		{
			// Same key order, and uncommittedSnapshot is passed on unchanged.
			return TempAnlagenspiegelItem.Fetch(Adapter, kto,anlage,jahr,connID, uncommittedSnapshot);
		}


		/// <summary>
		/// Eintrag anhand des Primärschlüssels löschen.
		/// </summary>
		/// <param name="kto"></param>
		/// <param name="anlage"></param>
		/// <param name="jahr"></param>
		/// <param name="connID"></param>
		/// <returns></returns>
		public bool Delete(string kto,string anlage,short jahr,int connID)
		{
			// Deletes only the row that matches all four parts.
			return TempAnlagenspiegelItem.Delete(Adapter, kto,anlage,jahr,connID);
		}

		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <returns></returns>
		public TempAnlagenspiegelSet GetList()
		{
			// There is no connID or mandant filter.
			return TempAnlagenspiegelSet.Fetch(Adapter, false); 
		}
		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>
		public TempAnlagenspiegelSet GetList(bool uncommittedSnapshot)
		{
			// The same as GetList() but with uncommittedSnapshot passed on.
			return TempAnlagenspiegelSet.Fetch(Adapter, uncommittedSnapshot); 
		}
	}
}
