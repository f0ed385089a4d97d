using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Factory for the main cost-calculation print work table, keyed by connection and id.
	/// </summary>
	public class TempPpsKalkPrintMainFactory : EntityFactory<TempPpsKalkPrintMainItem, TempPpsKalkPrintMainSet>
	{
		/// <summary>
		/// Initialisiert eine neue Instanz der TempPpsKalkPrintMainFactory-Klasse.
		/// </summary>
		public TempPpsKalkPrintMainFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
	
		/// <summary>
		/// Erstellt eine neue Instanz des TempPpsKalkPrintMainItem-Typs.
		/// </summary>
		public TempPpsKalkPrintMainItem Create(int connId, int id)
		{
			// Parameter is named id here instead of iD; both are passed positionally, so the name
			// difference does not matter to the item type.
			return TempPpsKalkPrintMainItem.Create(Adapter, connId, id);
		}
	
		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsKalkPrintMainItem"/>-Typs.
		/// </summary>
		/// <param name="id">Eindeutiger Primärschlüsselwert für das Item.</param>
		public TempPpsKalkPrintMainItem GetItem(int connId, int id)
		{
			// Equivalent to the three-argument overload with uncommittedSnapshot false.
			return TempPpsKalkPrintMainItem.Fetch(Adapter, connId, id, false);
		}

		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsKalkPrintMainItem"/>-Typs.
		/// </summary>
		/// <param name="id">Eindeutiger Primärschlüsselwert für das Item.</param>
		public TempPpsKalkPrintMainItem GetItem(int connId, int id, bool uncommittedSnapshot)
		{
			return TempPpsKalkPrintMainItem.Fetch(Adapter, connId, id, uncommittedSnapshot);
		}

		public bool Delete(int connId, int id)
		{
			// The bool result comes straight from the item type.
			return TempPpsKalkPrintMainItem.Delete(Adapter, connId, id);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsKalkPrintMainItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsKalkPrintMainSet" />) von <see cref="TempPpsKalkPrintMainItem" />-Objekten..</returns>
		public TempPpsKalkPrintMainSet GetList()
		{
			// Unfiltered: rows of every connection are included.
			return TempPpsKalkPrintMainSet.Fetch(Adapter, false);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsKalkPrintMainItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsKalkPrintMainSet" />) von <see cref="TempPpsKalkPrintMainItem" />-Objekten.</returns>
		public TempPpsKalkPrintMainSet GetList(bool uncommittedSnapshot)
		{
			return TempPpsKalkPrintMainSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
