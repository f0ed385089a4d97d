using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Factory for the outsourced-material work table, keyed by connection and beistellID without a
	/// client.
	/// </summary>
	public class TempPpsFfBeistellmaterialFactory : EntityFactory<TempPpsFfBeistellmaterialItem, TempPpsFfBeistellmaterialSet>
	{
		/// <summary>
		/// Initialisiert eine neue Instanz der TempPpsFfBeistellmaterialFactory-Klasse.
		/// </summary>
		public TempPpsFfBeistellmaterialFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
	
		/// <summary>
		/// Erstellt eine neue Instanz des TempPpsFfBeistellmaterialItem-Typs.
		/// </summary>
		public TempPpsFfBeistellmaterialItem Create(int connID, int beistellID)
		{
			// No client is part of the key, so rows for different clients on one connection share
			// the beistellID space.
			return TempPpsFfBeistellmaterialItem.Create(Adapter, connID, beistellID);
		}
	
		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsFfBeistellmaterialItem"/>-Typs.
		/// </summary>
		/// <param name="beistellID">Eindeutiger Primärschlüsselwert für das Item.</param>
		public TempPpsFfBeistellmaterialItem GetItem(int connID, int beistellID)
		{
			// Equivalent to the three-argument overload with uncommittedSnapshot false.
			return TempPpsFfBeistellmaterialItem.Fetch(Adapter, connID, beistellID, false);
		}

		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsFfBeistellmaterialItem"/>-Typs.
		/// </summary>
		/// <param name="beistellID">Eindeutiger Primärschlüsselwert für das Item.</param>
		public TempPpsFfBeistellmaterialItem GetItem(int connID, int beistellID, bool uncommittedSnapshot)
		{
			return TempPpsFfBeistellmaterialItem.Fetch(Adapter, connID, beistellID, uncommittedSnapshot);
		}

		public bool Delete(int connID, int beistellID)
		{
			// Deletes by connection and beistellID only.
			return TempPpsFfBeistellmaterialItem.Delete(Adapter, connID, beistellID);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsFfBeistellmaterialItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsFfBeistellmaterialSet" />) von <see cref="TempPpsFfBeistellmaterialItem" />-Objekten..</returns>
		public TempPpsFfBeistellmaterialSet GetList()
		{
			// Takes no filter at all, neither client nor connection, so the set covers every row
			// the adapter can read in this table.
			return TempPpsFfBeistellmaterialSet.Fetch(Adapter, false);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsFfBeistellmaterialItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsFfBeistellmaterialSet" />) von <see cref="TempPpsFfBeistellmaterialItem" />-Objekten.</returns>
		public TempPpsFfBeistellmaterialSet GetList(bool uncommittedSnapshot)
		{
			return TempPpsFfBeistellmaterialSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
