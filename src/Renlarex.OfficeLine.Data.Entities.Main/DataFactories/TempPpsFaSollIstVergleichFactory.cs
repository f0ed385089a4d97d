using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Factory for the target/actual comparison work table; every member forwards to the item or
	/// set type with the adapter passed to the constructor.
	/// </summary>
	public class TempPpsFaSollIstVergleichFactory : EntityFactory<TempPpsFaSollIstVergleichItem, TempPpsFaSollIstVergleichSet>
	{
		/// <summary>
		/// Initialisiert eine neue Instanz der TempPpsFaSollIstVergleichFactory-Klasse.
		/// </summary>
		public TempPpsFaSollIstVergleichFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
	
		/// <summary>
		/// Erstellt eine neue Instanz des TempPpsFaSollIstVergleichItem-Typs.
		/// </summary>
		public TempPpsFaSollIstVergleichItem Create(int connID, int belID, short mandant)
		{
			// Argument order here is connection, document ID, client, unlike the factories that
			// take the client first; swapping the two int-compatible values would not be caught by
			// the compiler for belID.
			return TempPpsFaSollIstVergleichItem.Create(Adapter, connID, belID, mandant);
		}
	
		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsFaSollIstVergleichItem"/>-Typs.
		/// </summary>
		public TempPpsFaSollIstVergleichItem GetItem(int connID, int belID, short mandant)
		{
			// Same as the four-argument overload with uncommittedSnapshot false.
			return TempPpsFaSollIstVergleichItem.Fetch(Adapter, connID, belID, mandant, false);
		}

		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsFaSollIstVergleichItem"/>-Typs.
		/// </summary>
		public TempPpsFaSollIstVergleichItem GetItem(int connID, int belID, short mandant, bool uncommittedSnapshot)
		{
			return TempPpsFaSollIstVergleichItem.Fetch(Adapter, connID, belID, mandant, uncommittedSnapshot);
		}

		public bool Delete(int connID, int belID, short mandant)
		{
			// The bool result is passed through unchanged from the item type.
			return TempPpsFaSollIstVergleichItem.Delete(Adapter, connID, belID, mandant);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsFaSollIstVergleichItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsFaSollIstVergleichSet" />) von <see cref="TempPpsFaSollIstVergleichItem" />-Objekten..</returns>
		public TempPpsFaSollIstVergleichSet GetList(short mandant)
		{
			// The list is filtered by client only; the connection ID plays no part in it.
			return TempPpsFaSollIstVergleichSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsFaSollIstVergleichItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsFaSollIstVergleichSet" />) von <see cref="TempPpsFaSollIstVergleichItem" />-Objekten.</returns>
		public TempPpsFaSollIstVergleichSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempPpsFaSollIstVergleichSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
