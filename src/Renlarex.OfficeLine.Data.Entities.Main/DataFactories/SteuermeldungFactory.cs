using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Typed factory for Steuermeldung records. The key is periode, kennziffer and mandant, with
	/// periode first, unlike the statistics factories.
	/// </summary>
	public class SteuermeldungFactory : EntityFactory<SteuermeldungItem, SteuermeldungSet>
	{
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="adapter"></param>
		public SteuermeldungFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Neuen Eintrag erstellen
		/// </summary>
		/// <param name="periode"></param>
		/// <param name="kennziffer"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public SteuermeldungItem Create (int periode,string kennziffer,short mandant)
		{
			// The key order is periode, kennziffer, mandant. The period comes first here, so do
			// not copy argument order from the StatVK factories.
			return SteuermeldungItem.Create(Adapter, periode,kennziffer,mandant);
		}

		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="periode"></param>
		/// <param name="kennziffer"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>		
		public SteuermeldungItem GetItem(int periode,string kennziffer,short mandant)
		{
			// This overload always passes false for uncommittedSnapshot.
			return SteuermeldungItem.Fetch(Adapter, periode,kennziffer,mandant, false);
		}
		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="periode"></param>
		/// <param name="kennziffer"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>		
		public SteuermeldungItem GetItem(int periode,string kennziffer,short mandant, bool uncommittedSnapshot)
		{
			// The uncommittedSnapshot flag reaches SteuermeldungItem.Fetch unchanged.
			return SteuermeldungItem.Fetch(Adapter, periode,kennziffer,mandant, uncommittedSnapshot);
		}


		/// <summary>
		/// Eintrag anhand des Primärschlüssels löschen.
		/// </summary>
		/// <param name="periode"></param>
		/// <param name="kennziffer"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public bool Delete(int periode,string kennziffer,short mandant)
		{
			// Returns the bool from SteuermeldungItem.Delete as is.
			return SteuermeldungItem.Delete(Adapter, periode,kennziffer,mandant);
		}

		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public SteuermeldungSet GetList(short mandant)
		{
			// Filters only by mandant and spans all periods and kennziffer values.
			return SteuermeldungSet.Fetch(Adapter, mandant, false); 
		}
		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>
		public SteuermeldungSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// The same as GetList(mandant) but with uncommittedSnapshot passed on.
			return SteuermeldungSet.Fetch(Adapter, mandant, uncommittedSnapshot); 
		}
	}
}
