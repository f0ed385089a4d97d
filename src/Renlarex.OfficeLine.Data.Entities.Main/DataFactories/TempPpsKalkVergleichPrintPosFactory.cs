using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Factory for the calculation comparison print position work table, keyed by connection and
	/// iD.
	/// </summary>
	public class TempPpsKalkVergleichPrintPosFactory : EntityFactory<TempPpsKalkVergleichPrintPosItem, TempPpsKalkVergleichPrintPosSet>
	{
		/// <summary>
		/// Initialisiert eine neue Instanz der TempPpsKalkVergleichPrintPosFactory-Klasse.
		/// </summary>
		public TempPpsKalkVergleichPrintPosFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
	
		/// <summary>
		/// Erstellt eine neue Instanz des TempPpsKalkVergleichPrintPosItem-Typs.
		/// </summary>
		public TempPpsKalkVergleichPrintPosItem Create(int connId, int iD)
		{
			// Positions carry their own iD, so several can belong to the single header row of a
			// connection.
			return TempPpsKalkVergleichPrintPosItem.Create(Adapter, connId, iD);
		}
	
		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsKalkVergleichPrintPosItem"/>-Typs.
		/// </summary>
		/// <param name="iD">Eindeutiger Primärschlüsselwert für das Item.</param>
		public TempPpsKalkVergleichPrintPosItem GetItem(int connId, int iD)
		{
			// Equivalent to the three-argument overload with uncommittedSnapshot false.
			return TempPpsKalkVergleichPrintPosItem.Fetch(Adapter, connId, iD, false);
		}

		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsKalkVergleichPrintPosItem"/>-Typs.
		/// </summary>
		/// <param name="iD">Eindeutiger Primärschlüsselwert für das Item.</param>
		public TempPpsKalkVergleichPrintPosItem GetItem(int connId, int iD, bool uncommittedSnapshot)
		{
			return TempPpsKalkVergleichPrintPosItem.Fetch(Adapter, connId, iD, uncommittedSnapshot);
		}

		public bool Delete(int connId, int iD)
		{
			// Deletes one position; the header row of the same connection is left in place.
			return TempPpsKalkVergleichPrintPosItem.Delete(Adapter, connId, iD);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsKalkVergleichPrintPosItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsKalkVergleichPrintPosSet" />) von <see cref="TempPpsKalkVergleichPrintPosItem" />-Objekten..</returns>
		public TempPpsKalkVergleichPrintPosSet GetList()
		{
			// Unfiltered: positions of all connections are returned.
			return TempPpsKalkVergleichPrintPosSet.Fetch(Adapter, false);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsKalkVergleichPrintPosItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsKalkVergleichPrintPosSet" />) von <see cref="TempPpsKalkVergleichPrintPosItem" />-Objekten.</returns>
		public TempPpsKalkVergleichPrintPosSet GetList(bool uncommittedSnapshot)
		{
			return TempPpsKalkVergleichPrintPosSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
