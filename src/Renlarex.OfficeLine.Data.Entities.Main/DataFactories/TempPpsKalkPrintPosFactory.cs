using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Factory for the cost-calculation print position work table, keyed by connection and iD.
	/// </summary>
	public class TempPpsKalkPrintPosFactory : EntityFactory<TempPpsKalkPrintPosItem, TempPpsKalkPrintPosSet>
	{
		/// <summary>
		/// Initialisiert eine neue Instanz der TempPpsKalkPrintPosFactory-Klasse.
		/// </summary>
		public TempPpsKalkPrintPosFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
	
		/// <summary>
		/// Erstellt eine neue Instanz des TempPpsKalkPrintPosItem-Typs.
		/// </summary>
		public TempPpsKalkPrintPosItem Create(int connId, int iD)
		{
			// Positions are keyed independently of the header, so the link to a header row is not
			// part of this key.
			return TempPpsKalkPrintPosItem.Create(Adapter, connId, iD);
		}
	
		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsKalkPrintPosItem"/>-Typs.
		/// </summary>
		/// <param name="iD">Eindeutiger Primärschlüsselwert für das Item.</param>
		public TempPpsKalkPrintPosItem GetItem(int connId, int iD)
		{
			// Equivalent to the three-argument overload with uncommittedSnapshot false.
			return TempPpsKalkPrintPosItem.Fetch(Adapter, connId, iD, false);
		}

		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsKalkPrintPosItem"/>-Typs.
		/// </summary>
		/// <param name="iD">Eindeutiger Primärschlüsselwert für das Item.</param>
		public TempPpsKalkPrintPosItem GetItem(int connId, int iD, bool uncommittedSnapshot)
		{
			return TempPpsKalkPrintPosItem.Fetch(Adapter, connId, iD, uncommittedSnapshot);
		}

		public bool Delete(int connId, int iD)
		{
			// Removes one position row only.
			return TempPpsKalkPrintPosItem.Delete(Adapter, connId, iD);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsKalkPrintPosItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsKalkPrintPosSet" />) von <see cref="TempPpsKalkPrintPosItem" />-Objekten..</returns>
		public TempPpsKalkPrintPosSet GetList()
		{
			// Unfiltered: not limited to one connection or header.
			return TempPpsKalkPrintPosSet.Fetch(Adapter, false);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsKalkPrintPosItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsKalkPrintPosSet" />) von <see cref="TempPpsKalkPrintPosItem" />-Objekten.</returns>
		public TempPpsKalkPrintPosSet GetList(bool uncommittedSnapshot)
		{
			return TempPpsKalkPrintPosSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
