using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Factory for the performance-wage work table, keyed by connection and position.
	/// </summary>
	public class TempPpsLeistungslohnFactory : EntityFactory<TempPpsLeistungslohnItem, TempPpsLeistungslohnSet>
	{
		/// <summary>
		/// Initialisiert eine neue Instanz der TempPpsLeistungslohnFactory-Klasse.
		/// </summary>
		public TempPpsLeistungslohnFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
	
		/// <summary>
		/// Erstellt eine neue Instanz des TempPpsLeistungslohnItem-Typs.
		/// </summary>
		public TempPpsLeistungslohnItem Create(int connID, int position)
		{
			// position is an int here, unlike the short position in the production-order header
			// factory.
			return TempPpsLeistungslohnItem.Create(Adapter, connID, position);
		}
	
		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsLeistungslohnItem"/>-Typs.
		/// </summary>
		public TempPpsLeistungslohnItem GetItem(int connID, int position)
		{
			// Equivalent to the three-argument overload with uncommittedSnapshot false.
			return TempPpsLeistungslohnItem.Fetch(Adapter, connID, position, false);
		}

		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsLeistungslohnItem"/>-Typs.
		/// </summary>
		public TempPpsLeistungslohnItem GetItem(int connID, int position, bool uncommittedSnapshot)
		{
			return TempPpsLeistungslohnItem.Fetch(Adapter, connID, position, uncommittedSnapshot);
		}

		public bool Delete(int connID, int position)
		{
			// Deletes the row for this connection and position only.
			return TempPpsLeistungslohnItem.Delete(Adapter, connID, position);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsLeistungslohnItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsLeistungslohnSet" />) von <see cref="TempPpsLeistungslohnItem" />-Objekten..</returns>
		public TempPpsLeistungslohnSet GetList()
		{
			// Unfiltered: not limited to the calling connection.
			return TempPpsLeistungslohnSet.Fetch(Adapter, false);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsLeistungslohnItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsLeistungslohnSet" />) von <see cref="TempPpsLeistungslohnItem" />-Objekten.</returns>
		public TempPpsLeistungslohnSet GetList(bool uncommittedSnapshot)
		{
			return TempPpsLeistungslohnSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
