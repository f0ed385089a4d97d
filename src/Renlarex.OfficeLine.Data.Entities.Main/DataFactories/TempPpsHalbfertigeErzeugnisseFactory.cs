using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Factory for the semi-finished products work table; rows are keyed by connection and iD, but
	/// lists are filtered by client.
	/// </summary>
	public class TempPpsHalbfertigeErzeugnisseFactory : EntityFactory<TempPpsHalbfertigeErzeugnisseItem, TempPpsHalbfertigeErzeugnisseSet>
	{
		/// <summary>
		/// Initialisiert eine neue Instanz der TempPpsHalbfertigeErzeugnisseFactory-Klasse.
		/// </summary>
		public TempPpsHalbfertigeErzeugnisseFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
	
		/// <summary>
		/// Erstellt eine neue Instanz des TempPpsHalbfertigeErzeugnisseItem-Typs.
		/// </summary>
		public TempPpsHalbfertigeErzeugnisseItem Create(int connID, int iD)
		{
			// The key has no client, yet GetList below filters by client, so the client value must
			// be set on the item separately for it to show up there.
			return TempPpsHalbfertigeErzeugnisseItem.Create(Adapter, connID, iD);
		}
	
		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsHalbfertigeErzeugnisseItem"/>-Typs.
		/// </summary>
		/// <param name="iD">Eindeutiger Primärschlüsselwert für das Item.</param>
		public TempPpsHalbfertigeErzeugnisseItem GetItem(int connID, int iD)
		{
			// Equivalent to the three-argument overload with uncommittedSnapshot false.
			return TempPpsHalbfertigeErzeugnisseItem.Fetch(Adapter, connID, iD, false);
		}

		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsHalbfertigeErzeugnisseItem"/>-Typs.
		/// </summary>
		/// <param name="iD">Eindeutiger Primärschlüsselwert für das Item.</param>
		public TempPpsHalbfertigeErzeugnisseItem GetItem(int connID, int iD, bool uncommittedSnapshot)
		{
			return TempPpsHalbfertigeErzeugnisseItem.Fetch(Adapter, connID, iD, uncommittedSnapshot);
		}

		public bool Delete(int connID, int iD)
		{
			// Deletes by connection and iD only; the client plays no part.
			return TempPpsHalbfertigeErzeugnisseItem.Delete(Adapter, connID, iD);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsHalbfertigeErzeugnisseItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsHalbfertigeErzeugnisseSet" />) von <see cref="TempPpsHalbfertigeErzeugnisseItem" />-Objekten..</returns>
		public TempPpsHalbfertigeErzeugnisseSet GetList(short mandant)
		{
			// Filters by client only, not by connection.
			return TempPpsHalbfertigeErzeugnisseSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsHalbfertigeErzeugnisseItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsHalbfertigeErzeugnisseSet" />) von <see cref="TempPpsHalbfertigeErzeugnisseItem" />-Objekten.</returns>
		public TempPpsHalbfertigeErzeugnisseSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempPpsHalbfertigeErzeugnisseSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
