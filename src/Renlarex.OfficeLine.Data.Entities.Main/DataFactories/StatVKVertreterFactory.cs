using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Typed factory for StatVKVertreter records, keyed by vertreter, periode and mandant. Every
	/// member forwards to StatVKVertreterItem or StatVKVertreterSet with the inherited Adapter.
	/// </summary>
	public class StatVKVertreterFactory : EntityFactory<StatVKVertreterItem, StatVKVertreterSet>
	{
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="adapter"></param>
		public StatVKVertreterFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Neuen Eintrag erstellen
		/// </summary>
		/// <param name="vertreter"></param>
		/// <param name="periode"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public StatVKVertreterItem Create (string vertreter,int periode,short mandant)
		{
			// Arguments are positional in the order vertreter, periode, mandant. Keep this order
			// in step with Fetch and Delete below.
			return StatVKVertreterItem.Create(Adapter, vertreter,periode,mandant);
		}

		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="vertreter"></param>
		/// <param name="periode"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>		
		public StatVKVertreterItem GetItem(string vertreter,int periode,short mandant)
		{
			// This overload always passes false for uncommittedSnapshot.
			return StatVKVertreterItem.Fetch(Adapter, vertreter,periode,mandant, false);
		}
		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="vertreter"></param>
		/// <param name="periode"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>		
		public StatVKVertreterItem GetItem(string vertreter,int periode,short mandant, bool uncommittedSnapshot)
		{
			// The uncommittedSnapshot flag goes to StatVKVertreterItem.Fetch unchanged.
			return StatVKVertreterItem.Fetch(Adapter, vertreter,periode,mandant, uncommittedSnapshot);
		}


		/// <summary>
		/// Eintrag anhand des Primärschlüssels löschen.
		/// </summary>
		/// <param name="vertreter"></param>
		/// <param name="periode"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public bool Delete(string vertreter,int periode,short mandant)
		{
			// Returns the bool from StatVKVertreterItem.Delete. The factory adds no check of its
			// own.
			return StatVKVertreterItem.Delete(Adapter, vertreter,periode,mandant);
		}

		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public StatVKVertreterSet GetList(short mandant)
		{
			// The only filter is mandant, so the set spans every vertreter and periode of that
			// company.
			return StatVKVertreterSet.Fetch(Adapter, mandant, false); 
		}
		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>
		public StatVKVertreterSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// The same as GetList(mandant) but with uncommittedSnapshot passed on.
			return StatVKVertreterSet.Fetch(Adapter, mandant, uncommittedSnapshot); 
		}
	}
}
