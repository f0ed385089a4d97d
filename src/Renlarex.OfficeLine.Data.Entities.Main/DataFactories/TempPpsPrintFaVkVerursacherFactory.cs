using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Factory for the production-order sales-originator print table, keyed by client, connection
	/// and belPosId.
	/// </summary>
	public class TempPpsPrintFaVkVerursacherFactory : EntityFactory<TempPpsPrintFaVkVerursacherItem, TempPpsPrintFaVkVerursacherSet>
	{
		/// <summary>
		/// Initialisiert eine neue Instanz der TempPpsPrintFaVkVerursacherFactory-Klasse.
		/// </summary>
		public TempPpsPrintFaVkVerursacherFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
	
		/// <summary>
		/// Erstellt eine neue Instanz des TempPpsPrintFaVkVerursacherItem-Typs.
		/// </summary>
		public TempPpsPrintFaVkVerursacherItem Create(short mandant, int connID, int belPosId)
		{
			// The parameter is spelled belPosId here, belPosID in the sibling factory; it is
			// passed positionally either way.
			return TempPpsPrintFaVkVerursacherItem.Create(Adapter, mandant, connID, belPosId);
		}
	
		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsPrintFaVkVerursacherItem"/>-Typs.
		/// </summary>
		public TempPpsPrintFaVkVerursacherItem GetItem(short mandant, int connID, int belPosId)
		{
			// Equivalent to the four-argument overload with uncommittedSnapshot false.
			return TempPpsPrintFaVkVerursacherItem.Fetch(Adapter, mandant, connID, belPosId, false);
		}

		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsPrintFaVkVerursacherItem"/>-Typs.
		/// </summary>
		public TempPpsPrintFaVkVerursacherItem GetItem(short mandant, int connID, int belPosId, bool uncommittedSnapshot)
		{
			return TempPpsPrintFaVkVerursacherItem.Fetch(Adapter, mandant, connID, belPosId, uncommittedSnapshot);
		}

		public bool Delete(short mandant, int connID, int belPosId)
		{
			// Deletes the row for this client, connection and position ID.
			return TempPpsPrintFaVkVerursacherItem.Delete(Adapter, mandant, connID, belPosId);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsPrintFaVkVerursacherItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsPrintFaVkVerursacherSet" />) von <see cref="TempPpsPrintFaVkVerursacherItem" />-Objekten..</returns>
		public TempPpsPrintFaVkVerursacherSet GetList(short mandant)
		{
			// Filters by client only, not by connection.
			return TempPpsPrintFaVkVerursacherSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsPrintFaVkVerursacherItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsPrintFaVkVerursacherSet" />) von <see cref="TempPpsPrintFaVkVerursacherItem" />-Objekten.</returns>
		public TempPpsPrintFaVkVerursacherSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempPpsPrintFaVkVerursacherSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
