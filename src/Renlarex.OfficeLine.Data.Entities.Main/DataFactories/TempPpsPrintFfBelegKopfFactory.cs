using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Factory for the outsourced-production document header print table; its key is the connection
	/// ID alone.
	/// </summary>
	public class TempPpsPrintFfBelegKopfFactory : EntityFactory<TempPpsPrintFfBelegKopfItem, TempPpsPrintFfBelegKopfSet>
	{
		/// <summary>
		/// Initialisiert eine neue Instanz der TempPpsPrintFfBelegKopfFactory-Klasse.
		/// </summary>
		public TempPpsPrintFfBelegKopfFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
	
		/// <summary>
		/// Erstellt eine neue Instanz des TempPpsPrintFfBelegKopfItem-Typs.
		/// </summary>
		public TempPpsPrintFfBelegKopfItem Create(int connID)
		{
			// With connID as the whole key there is at most one header row per connection.
			return TempPpsPrintFfBelegKopfItem.Create(Adapter, connID);
		}
	
		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsPrintFfBelegKopfItem"/>-Typs.
		/// </summary>
		public TempPpsPrintFfBelegKopfItem GetItem(int connID)
		{
			// Equivalent to the two-argument overload with uncommittedSnapshot false.
			return TempPpsPrintFfBelegKopfItem.Fetch(Adapter, connID, false);
		}

		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsPrintFfBelegKopfItem"/>-Typs.
		/// </summary>
		public TempPpsPrintFfBelegKopfItem GetItem(int connID, bool uncommittedSnapshot)
		{
			return TempPpsPrintFfBelegKopfItem.Fetch(Adapter, connID, uncommittedSnapshot);
		}

		public bool Delete(int connID)
		{
			// Removes the one header row of this connection.
			return TempPpsPrintFfBelegKopfItem.Delete(Adapter, connID);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsPrintFfBelegKopfItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsPrintFfBelegKopfSet" />) von <see cref="TempPpsPrintFfBelegKopfItem" />-Objekten..</returns>
		public TempPpsPrintFfBelegKopfSet GetList()
		{
			// Unfiltered: headers of all connections are returned.
			return TempPpsPrintFfBelegKopfSet.Fetch(Adapter, false);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsPrintFfBelegKopfItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsPrintFfBelegKopfSet" />) von <see cref="TempPpsPrintFfBelegKopfItem" />-Objekten.</returns>
		public TempPpsPrintFfBelegKopfSet GetList(bool uncommittedSnapshot)
		{
			return TempPpsPrintFfBelegKopfSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
