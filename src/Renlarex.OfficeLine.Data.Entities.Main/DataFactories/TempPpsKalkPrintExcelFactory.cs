using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Factory for the cost-calculation Excel export work table, keyed by connection and iD.
	/// </summary>
	public class TempPpsKalkPrintExcelFactory : EntityFactory<TempPpsKalkPrintExcelItem, TempPpsKalkPrintExcelSet>
	{
		/// <summary>
		/// Initialisiert eine neue Instanz der TempPpsKalkPrintExcelFactory-Klasse.
		/// </summary>
		public TempPpsKalkPrintExcelFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
	
		/// <summary>
		/// Erstellt eine neue Instanz des TempPpsKalkPrintExcelItem-Typs.
		/// </summary>
		public TempPpsKalkPrintExcelItem Create(int connId, int iD)
		{
			// Key order is connection first, then iD, matching Fetch and Delete below.
			return TempPpsKalkPrintExcelItem.Create(Adapter, connId, iD);
		}
	
		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsKalkPrintExcelItem"/>-Typs.
		/// </summary>
		/// <param name="iD">Eindeutiger Primärschlüsselwert für das Item.</param>
		public TempPpsKalkPrintExcelItem GetItem(int connId, int iD)
		{
			// Equivalent to the three-argument overload with uncommittedSnapshot false.
			return TempPpsKalkPrintExcelItem.Fetch(Adapter, connId, iD, false);
		}

		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsKalkPrintExcelItem"/>-Typs.
		/// </summary>
		/// <param name="iD">Eindeutiger Primärschlüsselwert für das Item.</param>
		public TempPpsKalkPrintExcelItem GetItem(int connId, int iD, bool uncommittedSnapshot)
		{
			return TempPpsKalkPrintExcelItem.Fetch(Adapter, connId, iD, uncommittedSnapshot);
		}

		public bool Delete(int connId, int iD)
		{
			// Deletes the single row for this connection and iD.
			return TempPpsKalkPrintExcelItem.Delete(Adapter, connId, iD);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsKalkPrintExcelItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsKalkPrintExcelSet" />) von <see cref="TempPpsKalkPrintExcelItem" />-Objekten..</returns>
		public TempPpsKalkPrintExcelSet GetList()
		{
			// Unfiltered: returns rows of all connections the adapter can read.
			return TempPpsKalkPrintExcelSet.Fetch(Adapter, false);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsKalkPrintExcelItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsKalkPrintExcelSet" />) von <see cref="TempPpsKalkPrintExcelItem" />-Objekten.</returns>
		public TempPpsKalkPrintExcelSet GetList(bool uncommittedSnapshot)
		{
			return TempPpsKalkPrintExcelSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
