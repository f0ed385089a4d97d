using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Typed factory for StatVKKunden records. Each member forwards to a static on StatVKKundenItem
	/// or StatVKKundenSet and passes the inherited Adapter, so the factory holds no state beyond
	/// that adapter.
	/// </summary>
	public class StatVKKundenFactory : EntityFactory<StatVKKundenItem, StatVKKundenSet>
	{
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="adapter"></param>
		public StatVKKundenFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Neuen Eintrag erstellen
		/// </summary>
		/// <param name="kunde"></param>
		/// <param name="periode"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public StatVKKundenItem Create (string kunde,int periode,short mandant)
		{
			// The key is kunde, periode and mandant in that order. The arguments are positional
			// and two are strings, so swapping them still compiles but addresses another record.
			return StatVKKundenItem.Create(Adapter, kunde,periode,mandant);
		}

		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="kunde"></param>
		/// <param name="periode"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>		
		public StatVKKundenItem GetItem(string kunde,int periode,short mandant)
		{
			// This overload always passes false for uncommittedSnapshot, so it matches
			// GetItem(kunde, periode, mandant, false).
			return StatVKKundenItem.Fetch(Adapter, kunde,periode,mandant, false);
		}
		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="kunde"></param>
		/// <param name="periode"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>		
		public StatVKKundenItem GetItem(string kunde,int periode,short mandant, bool uncommittedSnapshot)
		{
			// The uncommittedSnapshot flag is passed on unchanged to StatVKKundenItem.Fetch.
			return StatVKKundenItem.Fetch(Adapter, kunde,periode,mandant, uncommittedSnapshot);
		}


		/// <summary>
		/// Eintrag anhand des Primärschlüssels löschen.
		/// </summary>
		/// <param name="kunde"></param>
		/// <param name="periode"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public bool Delete(string kunde,int periode,short mandant)
		{
			// Returns the bool from StatVKKundenItem.Delete without change. The factory neither
			// checks the key nor throws on its own.
			return StatVKKundenItem.Delete(Adapter, kunde,periode,mandant);
		}

		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public StatVKKundenSet GetList(short mandant)
		{
			// The list is filtered only by mandant, so it holds every kunde and periode of that
			// company.
			return StatVKKundenSet.Fetch(Adapter, mandant, false); 
		}
		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>
		public StatVKKundenSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// The same as GetList(mandant) except that uncommittedSnapshot is passed on.
			return StatVKKundenSet.Fetch(Adapter, mandant, uncommittedSnapshot); 
		}
	}
}
