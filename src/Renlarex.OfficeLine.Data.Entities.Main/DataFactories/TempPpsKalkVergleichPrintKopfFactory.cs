using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Factory for the calculation comparison print header work table; its key is the connection ID
	/// alone.
	/// </summary>
	public class TempPpsKalkVergleichPrintKopfFactory : EntityFactory<TempPpsKalkVergleichPrintKopfItem, TempPpsKalkVergleichPrintKopfSet>
	{
		/// <summary>
		/// Initialisiert eine neue Instanz der TempPpsKalkVergleichPrintKopfFactory-Klasse.
		/// </summary>
		public TempPpsKalkVergleichPrintKopfFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
	
		/// <summary>
		/// Erstellt eine neue Instanz des TempPpsKalkVergleichPrintKopfItem-Typs.
		/// </summary>
		public TempPpsKalkVergleichPrintKopfItem Create(int connId)
		{
			// With connId as the whole key there is at most one header row per connection.
			return TempPpsKalkVergleichPrintKopfItem.Create(Adapter, connId);
		}
	
		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsKalkVergleichPrintKopfItem"/>-Typs.
		/// </summary>
		public TempPpsKalkVergleichPrintKopfItem GetItem(int connId)
		{
			// Equivalent to the two-argument overload with uncommittedSnapshot false.
			return TempPpsKalkVergleichPrintKopfItem.Fetch(Adapter, connId, false);
		}

		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsKalkVergleichPrintKopfItem"/>-Typs.
		/// </summary>
		public TempPpsKalkVergleichPrintKopfItem GetItem(int connId, bool uncommittedSnapshot)
		{
			return TempPpsKalkVergleichPrintKopfItem.Fetch(Adapter, connId, uncommittedSnapshot);
		}

		public bool Delete(int connId)
		{
			// Removes the one header row of this connection.
			return TempPpsKalkVergleichPrintKopfItem.Delete(Adapter, connId);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsKalkVergleichPrintKopfItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsKalkVergleichPrintKopfSet" />) von <see cref="TempPpsKalkVergleichPrintKopfItem" />-Objekten..</returns>
		public TempPpsKalkVergleichPrintKopfSet GetList()
		{
			// Unfiltered: returns the header rows of all connections.
			return TempPpsKalkVergleichPrintKopfSet.Fetch(Adapter, false);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsKalkVergleichPrintKopfItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsKalkVergleichPrintKopfSet" />) von <see cref="TempPpsKalkVergleichPrintKopfItem" />-Objekten.</returns>
		public TempPpsKalkVergleichPrintKopfSet GetList(bool uncommittedSnapshot)
		{
			return TempPpsKalkVergleichPrintKopfSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
