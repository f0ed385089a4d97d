using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Factory for the cost-calculation print details work table, keyed by connection and iD.
	/// </summary>
	public class TempPpsKalkPrintDetailsFactory : EntityFactory<TempPpsKalkPrintDetailsItem, TempPpsKalkPrintDetailsSet>
	{
		/// <summary>
		/// Initialisiert eine neue Instanz der TempPpsKalkPrintDetailsFactory-Klasse.
		/// </summary>
		public TempPpsKalkPrintDetailsFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
	
		/// <summary>
		/// Erstellt eine neue Instanz des TempPpsKalkPrintDetailsItem-Typs.
		/// </summary>
		public TempPpsKalkPrintDetailsItem Create(int connId, int iD)
		{
			// The parameter is spelled connId here, connID in some sibling factories; the meaning
			// in the call is the same.
			return TempPpsKalkPrintDetailsItem.Create(Adapter, connId, iD);
		}
	
		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsKalkPrintDetailsItem"/>-Typs.
		/// </summary>
		/// <param name="iD">Eindeutiger Primärschlüsselwert für das Item.</param>
		public TempPpsKalkPrintDetailsItem GetItem(int connId, int iD)
		{
			// Equivalent to the three-argument overload with uncommittedSnapshot false.
			return TempPpsKalkPrintDetailsItem.Fetch(Adapter, connId, iD, false);
		}

		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsKalkPrintDetailsItem"/>-Typs.
		/// </summary>
		/// <param name="iD">Eindeutiger Primärschlüsselwert für das Item.</param>
		public TempPpsKalkPrintDetailsItem GetItem(int connId, int iD, bool uncommittedSnapshot)
		{
			return TempPpsKalkPrintDetailsItem.Fetch(Adapter, connId, iD, uncommittedSnapshot);
		}

		public bool Delete(int connId, int iD)
		{
			// The bool result is passed through from the item type.
			return TempPpsKalkPrintDetailsItem.Delete(Adapter, connId, iD);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsKalkPrintDetailsItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsKalkPrintDetailsSet" />) von <see cref="TempPpsKalkPrintDetailsItem" />-Objekten..</returns>
		public TempPpsKalkPrintDetailsSet GetList()
		{
			// Unfiltered: the set is not limited to one connection or client.
			return TempPpsKalkPrintDetailsSet.Fetch(Adapter, false);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsKalkPrintDetailsItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsKalkPrintDetailsSet" />) von <see cref="TempPpsKalkPrintDetailsItem" />-Objekten.</returns>
		public TempPpsKalkPrintDetailsSet GetList(bool uncommittedSnapshot)
		{
			return TempPpsKalkPrintDetailsSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
