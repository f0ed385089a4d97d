using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Stellt die Datenstruktur für Datensätze der Tabelle <see cref="PpsEkRueckmeldungItem"/> bereit. [Generiert]
	/// </summary>
	[System.Serializable()]
	public class PpsEkRueckmeldungSet : EntitySet<PpsEkRueckmeldungItem>
	{
		/// <summary>
		/// Initialisiert eine neue Datensatz-Instanz der PpsEkRueckmeldungSet-Klasse.
		/// </summary>
		public PpsEkRueckmeldungSet()
		{}
		
		/// <summary>
		/// Stellt den Typ der unterliegenden Item-Klasse dieses Datensatzes zur Verfügung.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(PpsEkRueckmeldungItem); }
		}

		/// <summary>
		/// Liest einen Datensatz der Klasse aus der Datenbasis.
		/// </summary>
		public static PpsEkRueckmeldungSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Loads every feedback row of the given Mandant, reading committed data only.
			return Fetch(adapter, mandant, false);
		}
		/// <summary>
		/// Liest einen Datensatz der Klasse aus der Datenbasis.
		/// </summary>
		public static PpsEkRueckmeldungSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new Data.QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal must match the item's MandantFieldID.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
		/// <summary>
		/// Liest einen Datensatz der Klasse aus der Datenbasis.
		/// </summary>
		public static PpsEkRueckmeldungSet Fetch(IEntityAdapter adapter, Data.QueryParameterList parameters)
		{
			return adapter.Fetch<PpsEkRueckmeldungSet>(parameters);
		}

		/// <summary>
		/// Sucht das erste Datenelement mit den angegebenen Primärschlüsseln.
		/// </summary>
		public PpsEkRueckmeldungItem FindItem(int rueckmeldungID, short mandant)
		{
			// Searches only rows already in the set, not the database.
			var search = new Core.ComponentModel.PredicatePropertyCollection();
			// The property names are literals that must match the item's properties. A mismatch
			// gives no match rather than a compile error.
			search.AddEquals("RueckmeldungID", rueckmeldungID);
			search.AddEquals("Mandant", mandant);
			return FindFirst(search);
		}
	}
}
