using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Factory for the production-order document print table, keyed by connection, document ID and
	/// client.
	/// </summary>
	public class TempPpsPrintFaBelegeFactory : EntityFactory<TempPpsPrintFaBelegeItem, TempPpsPrintFaBelegeSet>
	{
		/// <summary>
		/// Initialisiert eine neue Instanz der TempPpsPrintFaBelegeFactory-Klasse.
		/// </summary>
		public TempPpsPrintFaBelegeFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
	
		/// <summary>
		/// Erstellt eine neue Instanz des TempPpsPrintFaBelegeItem-Typs.
		/// </summary>
		public TempPpsPrintFaBelegeItem Create(int connID, int belID, short mandant)
		{
			// Client comes last here, while the sibling print tables take it first; keep the order
			// when calling.
			return TempPpsPrintFaBelegeItem.Create(Adapter, connID, belID, mandant);
		}
	
		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsPrintFaBelegeItem"/>-Typs.
		/// </summary>
		public TempPpsPrintFaBelegeItem GetItem(int connID, int belID, short mandant)
		{
			// Equivalent to the four-argument overload with uncommittedSnapshot false.
			return TempPpsPrintFaBelegeItem.Fetch(Adapter, connID, belID, mandant, false);
		}

		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsPrintFaBelegeItem"/>-Typs.
		/// </summary>
		public TempPpsPrintFaBelegeItem GetItem(int connID, int belID, short mandant, bool uncommittedSnapshot)
		{
			return TempPpsPrintFaBelegeItem.Fetch(Adapter, connID, belID, mandant, uncommittedSnapshot);
		}

		public bool Delete(int connID, int belID, short mandant)
		{
			// Deletes only the row matching connection, document ID and client.
			return TempPpsPrintFaBelegeItem.Delete(Adapter, connID, belID, mandant);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsPrintFaBelegeItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsPrintFaBelegeSet" />) von <see cref="TempPpsPrintFaBelegeItem" />-Objekten..</returns>
		public TempPpsPrintFaBelegeSet GetList(short mandant)
		{
			// Filters by client only, not by connection.
			return TempPpsPrintFaBelegeSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsPrintFaBelegeItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsPrintFaBelegeSet" />) von <see cref="TempPpsPrintFaBelegeItem" />-Objekten.</returns>
		public TempPpsPrintFaBelegeSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempPpsPrintFaBelegeSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
