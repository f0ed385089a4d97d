using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Typed factory for Steuertabelle records. The key is a single short steuercode, with no
	/// mandant, so the list has no company filter.
	/// </summary>
	public class SteuertabelleFactory : EntityFactory<SteuertabelleItem, SteuertabelleSet>
	{
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="adapter"></param>
		public SteuertabelleFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Neuen Eintrag erstellen
		/// </summary>
		/// <param name="steuercode"></param>
		/// <returns></returns>
		public SteuertabelleItem Create (short steuercode)
		{
			// steuercode is a short, so values outside -32768 to 32767 cannot be passed.
			return SteuertabelleItem.Create(Adapter, steuercode);
		}

		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="steuercode"></param>
		/// <returns></returns>		
		public SteuertabelleItem GetItem(short steuercode)
		{
			// This overload always passes false for uncommittedSnapshot.
			return SteuertabelleItem.Fetch(Adapter, steuercode, false);
		}
		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="steuercode"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>		
		public SteuertabelleItem GetItem(short steuercode, bool uncommittedSnapshot)
		{
			// The uncommittedSnapshot flag goes to SteuertabelleItem.Fetch unchanged.
			return SteuertabelleItem.Fetch(Adapter, steuercode, uncommittedSnapshot);
		}


		/// <summary>
		/// Eintrag anhand des Primärschlüssels löschen.
		/// </summary>
		/// <param name="steuercode"></param>
		/// <returns></returns>
		public bool Delete(short steuercode)
		{
			// Deletes by steuercode alone. No company is involved.
			return SteuertabelleItem.Delete(Adapter, steuercode);
		}

		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <returns></returns>
		public SteuertabelleSet GetList()
		{
			// No mandant argument, so the fetch is not limited to a company.
			return SteuertabelleSet.Fetch(Adapter, false); 
		}
		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>
		public SteuertabelleSet GetList(bool uncommittedSnapshot)
		{
			// The same as GetList() but with uncommittedSnapshot passed on.
			return SteuertabelleSet.Fetch(Adapter, uncommittedSnapshot); 
		}
	}
}
