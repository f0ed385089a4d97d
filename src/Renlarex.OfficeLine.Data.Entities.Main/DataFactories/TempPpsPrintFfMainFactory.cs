using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Factory for the main outsourced-production print table, keyed by connection and id.
	/// </summary>
	public class TempPpsPrintFfMainFactory : EntityFactory<TempPpsPrintFfMainItem, TempPpsPrintFfMainSet>
	{
		/// <summary>
		/// Initialisiert eine neue Instanz der TempPpsPrintFfMainFactory-Klasse.
		/// </summary>
		public TempPpsPrintFfMainFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
	
		/// <summary>
		/// Erstellt eine neue Instanz des TempPpsPrintFfMainItem-Typs.
		/// </summary>
		public TempPpsPrintFfMainItem Create(int connID, int id)
		{
			// Key order is connection, then id, the same as in Fetch and Delete.
			return TempPpsPrintFfMainItem.Create(Adapter, connID, id);
		}
	
		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsPrintFfMainItem"/>-Typs.
		/// </summary>
		/// <param name="id">Eindeutiger Primärschlüsselwert für das Item.</param>
		public TempPpsPrintFfMainItem GetItem(int connID, int id)
		{
			// Equivalent to the three-argument overload with uncommittedSnapshot false.
			return TempPpsPrintFfMainItem.Fetch(Adapter, connID, id, false);
		}

		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsPrintFfMainItem"/>-Typs.
		/// </summary>
		/// <param name="id">Eindeutiger Primärschlüsselwert für das Item.</param>
		public TempPpsPrintFfMainItem GetItem(int connID, int id, bool uncommittedSnapshot)
		{
			return TempPpsPrintFfMainItem.Fetch(Adapter, connID, id, uncommittedSnapshot);
		}

		public bool Delete(int connID, int id)
		{
			// The bool result is passed through from the item type.
			return TempPpsPrintFfMainItem.Delete(Adapter, connID, id);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsPrintFfMainItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsPrintFfMainSet" />) von <see cref="TempPpsPrintFfMainItem" />-Objekten..</returns>
		public TempPpsPrintFfMainSet GetList()
		{
			// Unfiltered: returns rows of every connection.
			return TempPpsPrintFfMainSet.Fetch(Adapter, false);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsPrintFfMainItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsPrintFfMainSet" />) von <see cref="TempPpsPrintFfMainItem" />-Objekten.</returns>
		public TempPpsPrintFfMainSet GetList(bool uncommittedSnapshot)
		{
			return TempPpsPrintFfMainSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
