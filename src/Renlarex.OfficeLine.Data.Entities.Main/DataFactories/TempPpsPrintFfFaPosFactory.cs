using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Factory for the outsourced-production position print table, keyed by connection and id.
	/// </summary>
	public class TempPpsPrintFfFaPosFactory : EntityFactory<TempPpsPrintFfFaPosItem, TempPpsPrintFfFaPosSet>
	{
		/// <summary>
		/// Initialisiert eine neue Instanz der TempPpsPrintFfFaPosFactory-Klasse.
		/// </summary>
		public TempPpsPrintFfFaPosFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
	
		/// <summary>
		/// Erstellt eine neue Instanz des TempPpsPrintFfFaPosItem-Typs.
		/// </summary>
		public TempPpsPrintFfFaPosItem Create(int connID, int id)
		{
			// Several positions per connection are possible because id is part of the key.
			return TempPpsPrintFfFaPosItem.Create(Adapter, connID, id);
		}
	
		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsPrintFfFaPosItem"/>-Typs.
		/// </summary>
		/// <param name="id">Eindeutiger Primärschlüsselwert für das Item.</param>
		public TempPpsPrintFfFaPosItem GetItem(int connID, int id)
		{
			// Equivalent to the three-argument overload with uncommittedSnapshot false.
			return TempPpsPrintFfFaPosItem.Fetch(Adapter, connID, id, false);
		}

		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsPrintFfFaPosItem"/>-Typs.
		/// </summary>
		/// <param name="id">Eindeutiger Primärschlüsselwert für das Item.</param>
		public TempPpsPrintFfFaPosItem GetItem(int connID, int id, bool uncommittedSnapshot)
		{
			return TempPpsPrintFfFaPosItem.Fetch(Adapter, connID, id, uncommittedSnapshot);
		}

		public bool Delete(int connID, int id)
		{
			// Deletes one position; the header row for the connection stays.
			return TempPpsPrintFfFaPosItem.Delete(Adapter, connID, id);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsPrintFfFaPosItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsPrintFfFaPosSet" />) von <see cref="TempPpsPrintFfFaPosItem" />-Objekten..</returns>
		public TempPpsPrintFfFaPosSet GetList()
		{
			// Unfiltered: not limited to the calling connection.
			return TempPpsPrintFfFaPosSet.Fetch(Adapter, false);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsPrintFfFaPosItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsPrintFfFaPosSet" />) von <see cref="TempPpsPrintFfFaPosItem" />-Objekten.</returns>
		public TempPpsPrintFfFaPosSet GetList(bool uncommittedSnapshot)
		{
			return TempPpsPrintFfFaPosSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
