using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Typed factory for TempAnlagenAfA records. Create takes six key parts, but GetItem and Delete
	/// need a seventh, iD.
	/// </summary>
	public class TempAnlagenAfAFactory : EntityFactory<TempAnlagenAfAItem, TempAnlagenAfASet>
	{
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="adapter"></param>
		public TempAnlagenAfAFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Neuen Eintrag erstellen
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="sammelKto"></param>
		/// <param name="anlage"></param>
		/// <param name="bewegungsart"></param>
		/// <param name="kostenstelle"></param>
		/// <param name="kostentraeger"></param>
		/// <returns></returns>
		public TempAnlagenAfAItem Create (int connID,string sammelKto,string anlage,short bewegungsart,string kostenstelle,string kostentraeger)
		{
			// No iD is passed here, although GetItem and Delete require one. The iD is not chosen
			// by the caller at this point.
			return TempAnlagenAfAItem.Create(Adapter, connID,sammelKto,anlage,bewegungsart,kostenstelle,kostentraeger);
		}

		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="sammelKto"></param>
		/// <param name="anlage"></param>
		/// <param name="bewegungsart"></param>
		/// <param name="kostenstelle"></param>
		/// <param name="kostentraeger"></param>
		/// <param name="iD"></param>
		/// <returns></returns>		
		public TempAnlagenAfAItem GetItem(int connID,string sammelKto,string anlage,short bewegungsart,string kostenstelle,string kostentraeger,int iD)
		{
			// The seventh argument, iD, must match as well as the six parts given to Create. This
			// overload always passes false for uncommittedSnapshot.
			return TempAnlagenAfAItem.Fetch(Adapter, connID,sammelKto,anlage,bewegungsart,kostenstelle,kostentraeger,iD, false);
		}
		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="sammelKto"></param>
		/// <param name="anlage"></param>
		/// <param name="bewegungsart"></param>
		/// <param name="kostenstelle"></param>
		/// <param name="kostentraeger"></param>
		/// <param name="iD"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>		
		public TempAnlagenAfAItem GetItem(int connID,string sammelKto,string anlage,short bewegungsart,string kostenstelle,string kostentraeger,int iD, bool uncommittedSnapshot)
		{
			// Same seven-part key, and uncommittedSnapshot is passed on unchanged.
			return TempAnlagenAfAItem.Fetch(Adapter, connID,sammelKto,anlage,bewegungsart,kostenstelle,kostentraeger,iD, uncommittedSnapshot);
		}


		/// <summary>
		/// Eintrag anhand des Primärschlüssels löschen.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="sammelKto"></param>
		/// <param name="anlage"></param>
		/// <param name="bewegungsart"></param>
		/// <param name="kostenstelle"></param>
		/// <param name="kostentraeger"></param>
		/// <param name="iD"></param>
		/// <returns></returns>
		public bool Delete(int connID,string sammelKto,string anlage,short bewegungsart,string kostenstelle,string kostentraeger,int iD)
		{
			// Deletes only the row that matches all seven parts, including iD.
			return TempAnlagenAfAItem.Delete(Adapter, connID,sammelKto,anlage,bewegungsart,kostenstelle,kostentraeger,iD);
		}

		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <returns></returns>
		public TempAnlagenAfASet GetList()
		{
			// There is no mandant and no connID filter, so all rows are returned.
			return TempAnlagenAfASet.Fetch(Adapter, false); 
		}
		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>
		public TempAnlagenAfASet GetList(bool uncommittedSnapshot)
		{
			// The same as GetList() but with uncommittedSnapshot passed on.
			return TempAnlagenAfASet.Fetch(Adapter, uncommittedSnapshot); 
		}
	}
}
