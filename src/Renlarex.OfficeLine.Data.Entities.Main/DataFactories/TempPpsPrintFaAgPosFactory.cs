using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Factory for the production-order operation position print table, with a four-part key
	/// starting with the client.
	/// </summary>
	public class TempPpsPrintFaAgPosFactory : EntityFactory<TempPpsPrintFaAgPosItem, TempPpsPrintFaAgPosSet>
	{
		/// <summary>
		/// Initialisiert eine neue Instanz der TempPpsPrintFaAgPosFactory-Klasse.
		/// </summary>
		public TempPpsPrintFaAgPosFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
	
		/// <summary>
		/// Erstellt eine neue Instanz des TempPpsPrintFaAgPosItem-Typs.
		/// </summary>
		public TempPpsPrintFaAgPosItem Create(short mandant, int connID, int belPosID, int belPosIDAG)
		{
			// Unlike most factories here, the client comes first and then the connection; belPosID
			// and belPosIDAG are both ints, so swapping them compiles but addresses another row.
			return TempPpsPrintFaAgPosItem.Create(Adapter, mandant, connID, belPosID, belPosIDAG);
		}
	
		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsPrintFaAgPosItem"/>-Typs.
		/// </summary>
		/// <param name="belPosID">Eindeutiger Primärschlüsselwert für das Item.</param>
		/// <param name="belPosIDAG">Eindeutiger Primärschlüsselwert für das Item.</param>
		public TempPpsPrintFaAgPosItem GetItem(short mandant, int connID, int belPosID, int belPosIDAG)
		{
			// Equivalent to the five-argument overload with uncommittedSnapshot false.
			return TempPpsPrintFaAgPosItem.Fetch(Adapter, mandant, connID, belPosID, belPosIDAG, false);
		}

		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsPrintFaAgPosItem"/>-Typs.
		/// </summary>
		/// <param name="belPosID">Eindeutiger Primärschlüsselwert für das Item.</param>
		/// <param name="belPosIDAG">Eindeutiger Primärschlüsselwert für das Item.</param>
		public TempPpsPrintFaAgPosItem GetItem(short mandant, int connID, int belPosID, int belPosIDAG, bool uncommittedSnapshot)
		{
			return TempPpsPrintFaAgPosItem.Fetch(Adapter, mandant, connID, belPosID, belPosIDAG, uncommittedSnapshot);
		}

		public bool Delete(short mandant, int connID, int belPosID, int belPosIDAG)
		{
			// All four key parts must match for the row to be removed.
			return TempPpsPrintFaAgPosItem.Delete(Adapter, mandant, connID, belPosID, belPosIDAG);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsPrintFaAgPosItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsPrintFaAgPosSet" />) von <see cref="TempPpsPrintFaAgPosItem" />-Objekten..</returns>
		public TempPpsPrintFaAgPosSet GetList(short mandant)
		{
			// Filters by client only, so rows of every connection and position for that client are
			// returned.
			return TempPpsPrintFaAgPosSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsPrintFaAgPosItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsPrintFaAgPosSet" />) von <see cref="TempPpsPrintFaAgPosItem" />-Objekten.</returns>
		public TempPpsPrintFaAgPosSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempPpsPrintFaAgPosSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
