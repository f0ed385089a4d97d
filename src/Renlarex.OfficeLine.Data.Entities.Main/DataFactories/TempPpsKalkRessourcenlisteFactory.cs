using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Factory for the cost-calculation resource list work table; the only factory here with a
	/// string part in its key.
	/// </summary>
	public class TempPpsKalkRessourcenlisteFactory : EntityFactory<TempPpsKalkRessourcenlisteItem, TempPpsKalkRessourcenlisteSet>
	{
		/// <summary>
		/// Initialisiert eine neue Instanz der TempPpsKalkRessourcenlisteFactory-Klasse.
		/// </summary>
		public TempPpsKalkRessourcenlisteFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
	
		/// <summary>
		/// Erstellt eine neue Instanz des TempPpsKalkRessourcenlisteItem-Typs.
		/// </summary>
		public TempPpsKalkRessourcenlisteItem Create(int connId, string artikelnummer, int auspraegungId, short variante)
		{
			// Key is connection, article number, characteristic ID and variant; all four must
			// match for Fetch and Delete to address the same row.
			return TempPpsKalkRessourcenlisteItem.Create(Adapter, connId, artikelnummer, auspraegungId, variante);
		}
	
		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsKalkRessourcenlisteItem"/>-Typs.
		/// </summary>
		/// <param name="artikelnummer">Eindeutiger Primärschlüsselwert für das Item.</param>
		public TempPpsKalkRessourcenlisteItem GetItem(int connId, string artikelnummer, int auspraegungId, short variante)
		{
			// The string article number is part of the key, so differences in its exact text give
			// different keys as far as this factory is concerned.
			return TempPpsKalkRessourcenlisteItem.Fetch(Adapter, connId, artikelnummer, auspraegungId, variante, false);
		}

		/// <summary>
		/// Holt eine Instanz des <see cref="TempPpsKalkRessourcenlisteItem"/>-Typs.
		/// </summary>
		/// <param name="artikelnummer">Eindeutiger Primärschlüsselwert für das Item.</param>
		public TempPpsKalkRessourcenlisteItem GetItem(int connId, string artikelnummer, int auspraegungId, short variante, bool uncommittedSnapshot)
		{
			// Same as the five-argument overload but lets the caller choose the snapshot flag.
			return TempPpsKalkRessourcenlisteItem.Fetch(Adapter, connId, artikelnummer, auspraegungId, variante, uncommittedSnapshot);
		}

		public bool Delete(int connId, string artikelnummer, int auspraegungId, short variante)
		{
			// Deletes only the row matching all four key parts.
			return TempPpsKalkRessourcenlisteItem.Delete(Adapter, connId, artikelnummer, auspraegungId, variante);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsKalkRessourcenlisteItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsKalkRessourcenlisteSet" />) von <see cref="TempPpsKalkRessourcenlisteItem" />-Objekten..</returns>
		public TempPpsKalkRessourcenlisteSet GetList()
		{
			// Unfiltered: covers all connections and articles in the table.
			return TempPpsKalkRessourcenlisteSet.Fetch(Adapter, false);
		}

		/// <summary>
		/// Holt eine Liste von <see cref="TempPpsKalkRessourcenlisteItem" />-Objekten mit gegebenen Kriterien.
		/// </summary>
		/// <returns>Eine typisierte Liste (<see cref="TempPpsKalkRessourcenlisteSet" />) von <see cref="TempPpsKalkRessourcenlisteItem" />-Objekten.</returns>
		public TempPpsKalkRessourcenlisteSet GetList(bool uncommittedSnapshot)
		{
			return TempPpsKalkRessourcenlisteSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
