using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Typed factory for TempAbfMainErfassungZuschlag records. The key has five parts: connID, typ,
	/// vorPosID, zuschlagID and steuerperiode. There is no mandant, so the list is unfiltered.
	/// </summary>
	public class TempAbfMainErfassungZuschlagFactory : EntityFactory<TempAbfMainErfassungZuschlagItem, TempAbfMainErfassungZuschlagSet>
	{
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="adapter"></param>
		public TempAbfMainErfassungZuschlagFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Neuen Eintrag erstellen
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="typ"></param>
		/// <param name="vorPosID"></param>
		/// <param name="zuschlagID"></param>
		/// <param name="steuerperiode"></param>
		/// <returns></returns>
		public TempAbfMainErfassungZuschlagItem Create (int connID,short typ,int vorPosID,int zuschlagID,int steuerperiode)
		{
			// The order is connID, typ (short), vorPosID, zuschlagID, steuerperiode. The last
			// three are all ints, so swapping them compiles silently.
			return TempAbfMainErfassungZuschlagItem.Create(Adapter, connID,typ,vorPosID,zuschlagID,steuerperiode);
		}

		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="typ"></param>
		/// <param name="vorPosID"></param>
		/// <param name="zuschlagID"></param>
		/// <param name="steuerperiode"></param>
		/// <returns></returns>		
		public TempAbfMainErfassungZuschlagItem GetItem(int connID,short typ,int vorPosID,int zuschlagID,int steuerperiode)
		{
			// This overload always passes false for uncommittedSnapshot.
			return TempAbfMainErfassungZuschlagItem.Fetch(Adapter, connID,typ,vorPosID,zuschlagID,steuerperiode, false);
		}
		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="typ"></param>
		/// <param name="vorPosID"></param>
		/// <param name="zuschlagID"></param>
		/// <param name="steuerperiode"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>		
		public TempAbfMainErfassungZuschlagItem GetItem(int connID,short typ,int vorPosID,int zuschlagID,int steuerperiode, bool uncommittedSnapshot)
		{
			// Same key order, and uncommittedSnapshot is passed on unchanged.
			return TempAbfMainErfassungZuschlagItem.Fetch(Adapter, connID,typ,vorPosID,zuschlagID,steuerperiode, uncommittedSnapshot);
		}


		/// <summary>
		/// Eintrag anhand des Primärschlüssels löschen.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="typ"></param>
		/// <param name="vorPosID"></param>
		/// <param name="zuschlagID"></param>
		/// <param name="steuerperiode"></param>
		/// <returns></returns>
		public bool Delete(int connID,short typ,int vorPosID,int zuschlagID,int steuerperiode)
		{
			// Deletes only the row that matches all five key parts.
			return TempAbfMainErfassungZuschlagItem.Delete(Adapter, connID,typ,vorPosID,zuschlagID,steuerperiode);
		}

		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <returns></returns>
		public TempAbfMainErfassungZuschlagSet GetList()
		{
			// There is no mandant and no connID filter, so rows for every connID are returned.
			return TempAbfMainErfassungZuschlagSet.Fetch(Adapter, false); 
		}
		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>
		public TempAbfMainErfassungZuschlagSet GetList(bool uncommittedSnapshot)
		{
			// The same as GetList() but with uncommittedSnapshot passed on.
			return TempAbfMainErfassungZuschlagSet.Fetch(Adapter, uncommittedSnapshot); 
		}
	}
}
