using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Stellt die Datenstruktur für Datensätze der Tabelle <see cref="PpsDispostapelPositionenItem"/> bereit. [Generiert]
	/// </summary>
	[System.Serializable()]
	public class PpsDispostapelPositionenSet : EntitySet<PpsDispostapelPositionenItem>
	{
		/// <summary>
		/// Initialisiert eine neue Datensatz-Instanz der PpsDispostapelPositionenSet-Klasse.
		/// </summary>
		public PpsDispostapelPositionenSet()
		{}
		
		/// <summary>
		/// Stellt den Typ der unterliegenden Item-Klasse dieses Datensatzes zur Verfügung.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(PpsDispostapelPositionenItem); }
		}

		/// <summary>
		/// Liest einen Datensatz der Klasse aus der Datenbasis.
		/// </summary>
		public static PpsDispostapelPositionenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Loads every row of the given Mandant, reading committed data only.
			return Fetch(adapter, mandant, false);
		}
		/// <summary>
		/// Liest einen Datensatz der Klasse aus der Datenbasis.
		/// </summary>
		public static PpsDispostapelPositionenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new Data.QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal "Mandant" must match the item's MandantFieldID.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
		/// <summary>
		/// Liest einen Datensatz der Klasse aus der Datenbasis.
		/// </summary>
		public static PpsDispostapelPositionenSet Fetch(IEntityAdapter adapter, Data.QueryParameterList parameters)
		{
			return adapter.Fetch<PpsDispostapelPositionenSet>(parameters);
		}

		/// <summary>
		/// Sucht das erste Datenelement mit den angegebenen Primärschlüsseln.
		/// </summary>
		public PpsDispostapelPositionenItem FindItem(int iD, short mandant)
		{
			// Searches only the rows already loaded into this set and does not query the database.
			// FindFirst returns the first match in set order.
			var search = new Core.ComponentModel.PredicatePropertyCollection();
			// The literals must match the item's property names. A mismatch makes the lookup fail
			// silently instead of at compile time.
			search.AddEquals("ID", iD);
			search.AddEquals("Mandant", mandant);
			return FindFirst(search);
		}
	}
}
