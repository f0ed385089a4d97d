using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Factory for the cost-calculation print header work table, keyed by connection and iD.
	/// </summary>
	public class TempPpsKalkPrintKopfFactory : EntityFactory<TempPpsKalkPrintKopfItem, TempPpsKalkPrintKopfSet>
	{
		/// <summary>
		/// Initialisiert eine neue Instanz der TempPpsKalkPrintKopfFactory-Klasse.
		/// </summary>
		public TempPpsKalkPrintKopfFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
	
		/// <summary>
		/// Erstellt eine neue Instanz des TempPpsKalkPrintKopfItem-Typs.
		/// </summary>
		public TempPpsKalkPrintKopfItem Create(int connId, int iD)
		{
			// A header row is addressed by connection and iD, so one connection may hold several
			// headers.
			return TempPpsKalkPrintKopfItem.Create(Adapter, connId, iD);
		}
	
		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsKalkPrintKopfItem"/>-Typs.
		/// </summary>
		/// <param name="iD">Eindeutiger Primärschlüsselwert für das Item.</param>
		public TempPpsKalkPrintKopfItem GetItem(int connId, int iD)
		{
			// Equivalent to the three-argument overload with uncommittedSnapshot false.
			return TempPpsKalkPrintKopfItem.Fetch(Adapter, connId, iD, false);
		}

		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsKalkPrintKopfItem"/>-Typs.
		/// </summary>
		/// <param name="iD">Eindeutiger Primärschlüsselwert für das Item.</param>
		public TempPpsKalkPrintKopfItem GetItem(int connId, int iD, bool uncommittedSnapshot)
		{
			return TempPpsKalkPrintKopfItem.Fetch(Adapter, connId, iD, uncommittedSnapshot);
		}

		public bool Delete(int connId, int iD)
		{
			// Deleting a header here removes only that row; nothing in this factory touches the
			// matching position rows.
			return TempPpsKalkPrintKopfItem.Delete(Adapter, connId, iD);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsKalkPrintKopfItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsKalkPrintKopfSet" />) von <see cref="TempPpsKalkPrintKopfItem" />-Objekten..</returns>
		public TempPpsKalkPrintKopfSet GetList()
		{
			// Unfiltered: not limited to the calling connection.
			return TempPpsKalkPrintKopfSet.Fetch(Adapter, false);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsKalkPrintKopfItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsKalkPrintKopfSet" />) von <see cref="TempPpsKalkPrintKopfItem" />-Objekten.</returns>
		public TempPpsKalkPrintKopfSet GetList(bool uncommittedSnapshot)
		{
			return TempPpsKalkPrintKopfSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
