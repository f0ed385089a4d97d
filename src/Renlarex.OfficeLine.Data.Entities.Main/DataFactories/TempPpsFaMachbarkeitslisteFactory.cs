using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Factory for the feasibility-list work table; it only forwards to the static members of the
	/// item and set types and keeps no state of its own beyond the adapter.
	/// </summary>
	public class TempPpsFaMachbarkeitslisteFactory : EntityFactory<TempPpsFaMachbarkeitslisteItem, TempPpsFaMachbarkeitslisteSet>
	{
		/// <summary>
		/// Initialisiert eine neue Instanz der TempPpsFaMachbarkeitslisteFactory-Klasse.
		/// </summary>
		public TempPpsFaMachbarkeitslisteFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
	
		/// <summary>
		/// Erstellt eine neue Instanz des TempPpsFaMachbarkeitslisteItem-Typs.
		/// </summary>
		public TempPpsFaMachbarkeitslisteItem Create(int connID, short mandant, int pos)
		{
			// The key is connection, client and position together, so the same position may exist
			// once per client and connection.
			return TempPpsFaMachbarkeitslisteItem.Create(Adapter, connID, mandant, pos);
		}
	
		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsFaMachbarkeitslisteItem"/>-Typs.
		/// </summary>
		public TempPpsFaMachbarkeitslisteItem GetItem(int connID, short mandant, int pos)
		{
			// Reads with uncommittedSnapshot set to false, the same as calling the overload below
			// with false.
			return TempPpsFaMachbarkeitslisteItem.Fetch(Adapter, connID, mandant, pos, false);
		}

		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsFaMachbarkeitslisteItem"/>-Typs.
		/// </summary>
		public TempPpsFaMachbarkeitslisteItem GetItem(int connID, short mandant, int pos, bool uncommittedSnapshot)
		{
			return TempPpsFaMachbarkeitslisteItem.Fetch(Adapter, connID, mandant, pos, uncommittedSnapshot);
		}

		/// <summary>
		/// Removes the row addressed by the full three-part key; the bool result comes straight
		/// from the item type.
		/// </summary>
		public bool Delete(int connID, short mandant, int pos)
		{
			return TempPpsFaMachbarkeitslisteItem.Delete(Adapter, connID, mandant, pos);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsFaMachbarkeitslisteItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsFaMachbarkeitslisteSet" />) von <see cref="TempPpsFaMachbarkeitslisteItem" />-Objekten..</returns>
		public TempPpsFaMachbarkeitslisteSet GetList(short mandant)
		{
			// Filters by client only, not by connection, so rows written under other connection
			// IDs for the same client can appear in the result.
			return TempPpsFaMachbarkeitslisteSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsFaMachbarkeitslisteItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsFaMachbarkeitslisteSet" />) von <see cref="TempPpsFaMachbarkeitslisteItem" />-Objekten.</returns>
		public TempPpsFaMachbarkeitslisteSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempPpsFaMachbarkeitslisteSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
