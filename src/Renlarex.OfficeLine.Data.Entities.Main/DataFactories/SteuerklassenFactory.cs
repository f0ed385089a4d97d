using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Typed factory for Steuerklassen records. The key is steuerklasse and land, with no mandant,
	/// so the list has no company filter.
	/// </summary>
	public class SteuerklassenFactory : EntityFactory<SteuerklassenItem, SteuerklassenSet>
	{
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="adapter"></param>
		public SteuerklassenFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Neuen Eintrag erstellen
		/// </summary>
		/// <param name="steuerklasse"></param>
		/// <param name="land"></param>
		/// <returns></returns>
		public SteuerklassenItem Create (short steuerklasse,string land)
		{
			// The key order is steuerklasse (short), then land (string).
			return SteuerklassenItem.Create(Adapter, steuerklasse,land);
		}

		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="steuerklasse"></param>
		/// <param name="land"></param>
		/// <returns></returns>		
		public SteuerklassenItem GetItem(short steuerklasse,string land)
		{
			// This overload always passes false for uncommittedSnapshot.
			return SteuerklassenItem.Fetch(Adapter, steuerklasse,land, false);
		}
		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="steuerklasse"></param>
		/// <param name="land"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>		
		public SteuerklassenItem GetItem(short steuerklasse,string land, bool uncommittedSnapshot)
		{
			// The uncommittedSnapshot flag goes to SteuerklassenItem.Fetch unchanged.
			return SteuerklassenItem.Fetch(Adapter, steuerklasse,land, uncommittedSnapshot);
		}


		/// <summary>
		/// Eintrag anhand des Primärschlüssels löschen.
		/// </summary>
		/// <param name="steuerklasse"></param>
		/// <param name="land"></param>
		/// <returns></returns>
		public bool Delete(short steuerklasse,string land)
		{
			// Deletes by steuerklasse and land alone. No mandant is part of the call.
			return SteuerklassenItem.Delete(Adapter, steuerklasse,land);
		}

		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <returns></returns>
		public SteuerklassenSet GetList()
		{
			// No mandant argument exists, so the fetch is not limited to a company. It is the same
			// as GetList(false).
			return SteuerklassenSet.Fetch(Adapter, false); 
		}
		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>
		public SteuerklassenSet GetList(bool uncommittedSnapshot)
		{
			// The same as GetList() but with uncommittedSnapshot passed on.
			return SteuerklassenSet.Fetch(Adapter, uncommittedSnapshot); 
		}
	}
}
