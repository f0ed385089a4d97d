using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Factory for the employee-booking work table, keyed by connection, client and iD.
	/// </summary>
	public class TempPpsMitarbeiterBuchungenFactory : EntityFactory<TempPpsMitarbeiterBuchungenItem, TempPpsMitarbeiterBuchungenSet>
	{
		/// <summary>
		/// Initialisiert eine neue Instanz der TempPpsMitarbeiterBuchungenFactory-Klasse.
		/// </summary>
		public TempPpsMitarbeiterBuchungenFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
	
		/// <summary>
		/// Erstellt eine neue Instanz des TempPpsMitarbeiterBuchungenItem-Typs.
		/// </summary>
		public TempPpsMitarbeiterBuchungenItem Create(int connID, short mandant, int iD)
		{
			// Argument order is connection, client, iD; it must match the order used in Fetch and
			// Delete.
			return TempPpsMitarbeiterBuchungenItem.Create(Adapter, connID, mandant, iD);
		}
	
		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsMitarbeiterBuchungenItem"/>-Typs.
		/// </summary>
		public TempPpsMitarbeiterBuchungenItem GetItem(int connID, short mandant, int iD)
		{
			// Equivalent to the four-argument overload with uncommittedSnapshot false.
			return TempPpsMitarbeiterBuchungenItem.Fetch(Adapter, connID, mandant, iD, false);
		}

		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsMitarbeiterBuchungenItem"/>-Typs.
		/// </summary>
		public TempPpsMitarbeiterBuchungenItem GetItem(int connID, short mandant, int iD, bool uncommittedSnapshot)
		{
			return TempPpsMitarbeiterBuchungenItem.Fetch(Adapter, connID, mandant, iD, uncommittedSnapshot);
		}

		public bool Delete(int connID, short mandant, int iD)
		{
			// Requires the client as well; the same connection and iD under another client address
			// a different row.
			return TempPpsMitarbeiterBuchungenItem.Delete(Adapter, connID, mandant, iD);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsMitarbeiterBuchungenItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsMitarbeiterBuchungenSet" />) von <see cref="TempPpsMitarbeiterBuchungenItem" />-Objekten..</returns>
		public TempPpsMitarbeiterBuchungenSet GetList(short mandant)
		{
			// Filters by client only, not by connection.
			return TempPpsMitarbeiterBuchungenSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsMitarbeiterBuchungenItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsMitarbeiterBuchungenSet" />) von <see cref="TempPpsMitarbeiterBuchungenItem" />-Objekten.</returns>
		public TempPpsMitarbeiterBuchungenSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempPpsMitarbeiterBuchungenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
