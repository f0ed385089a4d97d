using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Factory for the production-order header print table, keyed by client, connection and
	/// position.
	/// </summary>
	public class TempPpsPrintFaKopfFactory : EntityFactory<TempPpsPrintFaKopfItem, TempPpsPrintFaKopfSet>
	{
		/// <summary>
		/// Initialisiert eine neue Instanz der TempPpsPrintFaKopfFactory-Klasse.
		/// </summary>
		public TempPpsPrintFaKopfFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
	
		/// <summary>
		/// Erstellt eine neue Instanz des TempPpsPrintFaKopfItem-Typs.
		/// </summary>
		public TempPpsPrintFaKopfItem Create(short mandant, int connID, short position)
		{
			// position is a short, so values are limited to -32768 through 32767.
			return TempPpsPrintFaKopfItem.Create(Adapter, mandant, connID, position);
		}
	
		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsPrintFaKopfItem"/>-Typs.
		/// </summary>
		public TempPpsPrintFaKopfItem GetItem(short mandant, int connID, short position)
		{
			// Equivalent to the four-argument overload with uncommittedSnapshot false.
			return TempPpsPrintFaKopfItem.Fetch(Adapter, mandant, connID, position, false);
		}

		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsPrintFaKopfItem"/>-Typs.
		/// </summary>
		public TempPpsPrintFaKopfItem GetItem(short mandant, int connID, short position, bool uncommittedSnapshot)
		{
			return TempPpsPrintFaKopfItem.Fetch(Adapter, mandant, connID, position, uncommittedSnapshot);
		}

		public bool Delete(short mandant, int connID, short position)
		{
			// Removes one header row; position rows in the related print tables are not touched
			// here.
			return TempPpsPrintFaKopfItem.Delete(Adapter, mandant, connID, position);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsPrintFaKopfItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsPrintFaKopfSet" />) von <see cref="TempPpsPrintFaKopfItem" />-Objekten..</returns>
		public TempPpsPrintFaKopfSet GetList(short mandant)
		{
			// Filters by client only, not by connection.
			return TempPpsPrintFaKopfSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsPrintFaKopfItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsPrintFaKopfSet" />) von <see cref="TempPpsPrintFaKopfItem" />-Objekten.</returns>
		public TempPpsPrintFaKopfSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempPpsPrintFaKopfSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
