using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Typed factory for StatVKKundenGruppen records. It follows the StatVKKunden factory, but the
	/// first key part is kundengruppe instead of kunde.
	/// </summary>
	public class StatVKKundenGruppenFactory : EntityFactory<StatVKKundenGruppenItem, StatVKKundenGruppenSet>
	{
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="adapter"></param>
		public StatVKKundenGruppenFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Neuen Eintrag erstellen
		/// </summary>
		/// <param name="kundengruppe"></param>
		/// <param name="periode"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public StatVKKundenGruppenItem Create (string kundengruppe,int periode,short mandant)
		{
			// The key order is kundengruppe, periode, mandant. GetItem and Delete must use the
			// same order to reach the record made here.
			return StatVKKundenGruppenItem.Create(Adapter, kundengruppe,periode,mandant);
		}

		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="kundengruppe"></param>
		/// <param name="periode"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>		
		public StatVKKundenGruppenItem GetItem(string kundengruppe,int periode,short mandant)
		{
			// This overload always passes false for uncommittedSnapshot.
			return StatVKKundenGruppenItem.Fetch(Adapter, kundengruppe,periode,mandant, false);
		}
		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="kundengruppe"></param>
		/// <param name="periode"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>		
		public StatVKKundenGruppenItem GetItem(string kundengruppe,int periode,short mandant, bool uncommittedSnapshot)
		{
			// The uncommittedSnapshot flag reaches StatVKKundenGruppenItem.Fetch unchanged.
			return StatVKKundenGruppenItem.Fetch(Adapter, kundengruppe,periode,mandant, uncommittedSnapshot);
		}


		/// <summary>
		/// Eintrag anhand des Primärschlüssels löschen.
		/// </summary>
		/// <param name="kundengruppe"></param>
		/// <param name="periode"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public bool Delete(string kundengruppe,int periode,short mandant)
		{
			// The bool result comes straight from StatVKKundenGruppenItem.Delete.
			return StatVKKundenGruppenItem.Delete(Adapter, kundengruppe,periode,mandant);
		}

		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public StatVKKundenGruppenSet GetList(short mandant)
		{
			// Filters only by mandant and returns all groups and periods of that company. It is
			// the same as GetList(mandant, false).
			return StatVKKundenGruppenSet.Fetch(Adapter, mandant, false); 
		}
		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>
		public StatVKKundenGruppenSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// Differs from GetList(mandant) only in that uncommittedSnapshot is passed on.
			return StatVKKundenGruppenSet.Fetch(Adapter, mandant, uncommittedSnapshot); 
		}
	}
}
