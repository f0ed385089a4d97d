using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Typed factory for Tan records. The key is tabelle and mandant, so there is one record per
	/// table name per company.
	/// </summary>
	public class TanFactory : EntityFactory<TanItem, TanSet>
	{
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="adapter"></param>
		public TanFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Neuen Eintrag erstellen
		/// </summary>
		/// <param name="tabelle"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public TanItem Create (string tabelle,short mandant)
		{
			// The key order is tabelle (string), then mandant.
			return TanItem.Create(Adapter, tabelle,mandant);
		}

		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="tabelle"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>		
		public TanItem GetItem(string tabelle,short mandant)
		{
			// This overload always passes false for uncommittedSnapshot.
			return TanItem.Fetch(Adapter, tabelle,mandant, false);
		}
		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="tabelle"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>		
		public TanItem GetItem(string tabelle,short mandant, bool uncommittedSnapshot)
		{
			// The uncommittedSnapshot flag goes to TanItem.Fetch unchanged.
			return TanItem.Fetch(Adapter, tabelle,mandant, uncommittedSnapshot);
		}


		/// <summary>
		/// Eintrag anhand des Primärschlüssels löschen.
		/// </summary>
		/// <param name="tabelle"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public bool Delete(string tabelle,short mandant)
		{
			// Returns the bool from TanItem.Delete as is.
			return TanItem.Delete(Adapter, tabelle,mandant);
		}

		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public TanSet GetList(short mandant)
		{
			// Filters only by mandant and returns the entries for every table of that company.
			return TanSet.Fetch(Adapter, mandant, false); 
		}
		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>
		public TanSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// The same as GetList(mandant) but with uncommittedSnapshot passed on.
			return TanSet.Fetch(Adapter, mandant, uncommittedSnapshot); 
		}
	}
}
