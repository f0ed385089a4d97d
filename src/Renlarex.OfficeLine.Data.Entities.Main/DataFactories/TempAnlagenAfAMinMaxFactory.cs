using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Typed factory for TempAnlagenAfAMinMax records. The key is connID and anlage, so there is
	/// one row per anlage per connID.
	/// </summary>
	public class TempAnlagenAfAMinMaxFactory : EntityFactory<TempAnlagenAfAMinMaxItem, TempAnlagenAfAMinMaxSet>
	{
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="adapter"></param>
		public TempAnlagenAfAMinMaxFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Neuen Eintrag erstellen
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="anlage"></param>
		/// <returns></returns>
		public TempAnlagenAfAMinMaxItem Create (int connID,string anlage)
		{
			// The key order is connID, then anlage.
			return TempAnlagenAfAMinMaxItem.Create(Adapter, connID,anlage);
		}

		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="anlage"></param>
		/// <returns></returns>		
		public TempAnlagenAfAMinMaxItem GetItem(int connID,string anlage)
		{
			// This overload always passes false for uncommittedSnapshot.
			return TempAnlagenAfAMinMaxItem.Fetch(Adapter, connID,anlage, false);
		}
		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="anlage"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>		
		public TempAnlagenAfAMinMaxItem GetItem(int connID,string anlage, bool uncommittedSnapshot)
		{
			// The uncommittedSnapshot flag goes to TempAnlagenAfAMinMaxItem.Fetch unchanged.
			return TempAnlagenAfAMinMaxItem.Fetch(Adapter, connID,anlage, uncommittedSnapshot);
		}


		/// <summary>
		/// Eintrag anhand des Primärschlüssels löschen.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="anlage"></param>
		/// <returns></returns>
		public bool Delete(int connID,string anlage)
		{
			// Needs both connID and anlage.
			return TempAnlagenAfAMinMaxItem.Delete(Adapter, connID,anlage);
		}

		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <returns></returns>
		public TempAnlagenAfAMinMaxSet GetList()
		{
			// There is no connID filter, so rows of every connID are returned.
			return TempAnlagenAfAMinMaxSet.Fetch(Adapter, false); 
		}
		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>
		public TempAnlagenAfAMinMaxSet GetList(bool uncommittedSnapshot)
		{
			// The same as GetList() but with uncommittedSnapshot passed on.
			return TempAnlagenAfAMinMaxSet.Fetch(Adapter, uncommittedSnapshot); 
		}
	}
}
