using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Factory for the production-order position print table, keyed by client, connection and
	/// belPosID.
	/// </summary>
	public class TempPpsPrintFaPosFactory : EntityFactory<TempPpsPrintFaPosItem, TempPpsPrintFaPosSet>
	{
		/// <summary>
		/// Initialisiert eine neue Instanz der TempPpsPrintFaPosFactory-Klasse.
		/// </summary>
		public TempPpsPrintFaPosFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
	
		/// <summary>
		/// Erstellt eine neue Instanz des TempPpsPrintFaPosItem-Typs.
		/// </summary>
		public TempPpsPrintFaPosItem Create(short mandant, int connID, int belPosID)
		{
			// Client first, then connection, then position ID, matching Fetch and Delete below.
			return TempPpsPrintFaPosItem.Create(Adapter, mandant, connID, belPosID);
		}
	
		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsPrintFaPosItem"/>-Typs.
		/// </summary>
		/// <param name="belPosID">Eindeutiger Primärschlüsselwert für das Item.</param>
		public TempPpsPrintFaPosItem GetItem(short mandant, int connID, int belPosID)
		{
			// Equivalent to the four-argument overload with uncommittedSnapshot false.
			return TempPpsPrintFaPosItem.Fetch(Adapter, mandant, connID, belPosID, false);
		}

		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsPrintFaPosItem"/>-Typs.
		/// </summary>
		/// <param name="belPosID">Eindeutiger Primärschlüsselwert für das Item.</param>
		public TempPpsPrintFaPosItem GetItem(short mandant, int connID, int belPosID, bool uncommittedSnapshot)
		{
			return TempPpsPrintFaPosItem.Fetch(Adapter, mandant, connID, belPosID, uncommittedSnapshot);
		}

		public bool Delete(short mandant, int connID, int belPosID)
		{
			// Deletes one position row for this client and connection.
			return TempPpsPrintFaPosItem.Delete(Adapter, mandant, connID, belPosID);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsPrintFaPosItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsPrintFaPosSet" />) von <see cref="TempPpsPrintFaPosItem" />-Objekten..</returns>
		public TempPpsPrintFaPosSet GetList(short mandant)
		{
			// Filters by client only, not by connection.
			return TempPpsPrintFaPosSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsPrintFaPosItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsPrintFaPosSet" />) von <see cref="TempPpsPrintFaPosItem" />-Objekten.</returns>
		public TempPpsPrintFaPosSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempPpsPrintFaPosSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
