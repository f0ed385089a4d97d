using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Stellt die Datenstruktur für Datensätze der Tabelle <see cref="PpsDispostapelItem"/> bereit. [Generiert]
	/// </summary>
	[System.Serializable()]
	public class PpsDispostapelSet : EntitySet<PpsDispostapelItem>
	{
		/// <summary>
		/// Initialisiert eine neue Datensatz-Instanz der PpsDispostapelSet-Klasse.
		/// </summary>
		public PpsDispostapelSet()
		{}
		
		/// <summary>
		/// Stellt den Typ der unterliegenden Item-Klasse dieses Datensatzes zur Verfügung.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(PpsDispostapelItem); }
		}

		/// <summary>
		/// Liest einen Datensatz der Klasse aus der Datenbasis.
		/// </summary>
		public static PpsDispostapelSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Loads every batch row of the given Mandant, reading committed data only.
			return Fetch(adapter, mandant, false);
		}
		/// <summary>
		/// Liest einen Datensatz der Klasse aus der Datenbasis.
		/// </summary>
		public static PpsDispostapelSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new Data.QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
		/// <summary>
		/// Liest einen Datensatz der Klasse aus der Datenbasis.
		/// </summary>
		public static PpsDispostapelSet Fetch(IEntityAdapter adapter, Data.QueryParameterList parameters)
		{
			return adapter.Fetch<PpsDispostapelSet>(parameters);
		}

		/// <summary>
		/// Sucht das erste Datenelement mit den angegebenen Primärschlüsseln.
		/// </summary>
		public PpsDispostapelItem FindItem(string stapelkennung, short mandant)
		{
			// Stapelkennung and Mandant form the key here. The search runs only over rows already
			// loaded into the set.
			var search = new Core.ComponentModel.PredicatePropertyCollection();
			// Comparison follows the predicate collection's equality. Whether a null stapelkennung
			// matches rows depends on that collection.
			search.AddEquals("Stapelkennung", stapelkennung);
			search.AddEquals("Mandant", mandant);
			return FindFirst(search);
		}
	}
}
