/*
 * Exposes one row of table t_pps_dispostapel_positionen as typed properties that read through the
 * base class's typed getters and write through its string-keyed indexer, using the FieldID
 * constants as keys. Most nullable columns have a nullable property plus a non-nullable ...Value
 * twin that reads the same field and is hidden from binding. Three flag columns are stored as
 * short and surfaced as bool. Static Create, Fetch and Delete take an IEntityAdapter and identify
 * a row by the composite key ID plus Mandant.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a item of the table [t_pps_dispostapel_positionen]. [Generiert]
	/// </summary>
	[System.Serializable]
	public class PpsDispostapelPositionenItem : EntityItem
	{
		#region Konstanten

		/// <summary>
		/// Column keys passed to both the getters and the indexer. Renaming a value here changes
		/// which stored field every matching property reads and writes, so each value must stay
		/// equal to its column name.
		/// </summary>
		public const string IDFieldID = "ID";
		public const string MandantFieldID = "Mandant";
		public const string StapelkennungFieldID = "Stapelkennung";
		public const string DispowocheFieldID = "Dispowoche";
		public const string DispoterminFieldID = "Dispotermin";
		public const string ArtikelnummerFieldID = "Artikelnummer";
		public const string AuspraegungIDFieldID = "AuspraegungID";
		public const string VarianteFieldID = "Variante";
		public const string MatchcodeFieldID = "Matchcode";
		public const string BedarfsmengeFieldID = "Bedarfsmenge";
		public const string FertigungsmengeFieldID = "Fertigungsmenge";
		public const string FMoLGFieldID = "FMoLG";
		public const string BasismengeneinheitFieldID = "Basismengeneinheit";
		public const string StartwocheFieldID = "Startwoche";
		public const string EndwocheFieldID = "Endwoche";
		public const string StartterminFieldID = "Starttermin";
		public const string EndterminFieldID = "Endtermin";
		public const string ZusammenfassungIDFieldID = "ZusammenfassungID";
		public const string SplittenIDFieldID = "SplittenID";
		public const string IstZusammengefasstFieldID = "IstZusammengefasst";
		public const string IstGesplittetFieldID = "IstGesplittet";
		public const string EinlastungFieldID = "Einlastung";
		public const string TerminierungFieldID = "Terminierung";
		public const string AufloesungFieldID = "Aufloesung";
		public const string MitRessourcenBelegungFieldID = "MitRessourcenBelegung";
		public const string PeriodeHistoryFieldID = "PeriodeHistory";
		/// <summary>
		/// Timestamp's column key. Its byte-array property is hidden from binding and the property
		/// grid but stays writable, so it can be carried along when an item is copied or saved.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		/// <summary>
		/// Initialisiert eine neue Instanz der PpsDispostapelPositionenItem-Klasse.
		/// </summary>
		public PpsDispostapelPositionenItem()
		{}

		/// <summary>
		/// Initialisiert eine neue Instanz der PpsDispostapelPositionenItem-Klasse auf Basis der angegebenen Schlüsselwerte.
		/// </summary>
		public PpsDispostapelPositionenItem(int iD, short mandant)
		{
			// The key constructor sets only the two key fields. Create uses it, and Delete uses it
			// to build a key-only item.
			this.ID = iD;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initialisiert eine neue Instanz der PpsDispostapelPositionenItem-Klasse auf Basis eines vorhandenen Items. Der Primärschlüssel wird nicht kopiert.
		/// </summary>
		public PpsDispostapelPositionenItem(PpsDispostapelPositionenItem source)
		{
			// Clone(source) runs first so that the ID assignment below overwrites whatever ID came
			// over with the source.
			Clone(source);
			// Resetting ID to 0 keeps the copy from carrying the source's ID. Mandant is not
			// reset, so the copy stays under the same Mandant as the source.
			this.ID = 0;
		}

		/// <summary>
		/// ID and Mandant together form the key used by the key constructor, Create, both keyed
		/// Fetch overloads and Delete.
		/// </summary>
		public int ID
		{
			get { return GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}

		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Unlike the other string columns, Stapelkennung reads through GetString and has no
		/// separate ...Value twin.
		/// </summary>
		public string Stapelkennung
		{
			get { return GetString(StapelkennungFieldID); }
			set { this[StapelkennungFieldID] = value; }
		}

		/// <summary>
		/// The nullable pairs below all follow one pattern. The nullable property is the bindable,
		/// writable one. The ...Value twin calls the non-nullable getter on the same key and has no
		/// setter.
		/// </summary>
		public int? Dispowoche
		{
			get { return GetNullableInt32(DispowocheFieldID); }
			set { this[DispowocheFieldID] = value; }
		}

		/// <summary>
		/// Marked HiddenForDataBinding and Browsable(false), so bound grids and property grids show
		/// only the nullable Dispowoche, not this duplicate.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int DispowocheValue
		{
			get { return GetInt32(DispowocheFieldID); }
		}

		public System.DateTime? Dispotermin
		{
			get { return GetNullableDateTime(DispoterminFieldID); }
			set { this[DispoterminFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.DateTime DispoterminValue
		{
			get { return GetDateTime(DispoterminFieldID); }
		}

		public string Artikelnummer
		{
			// The string columns use two getters. The public property uses GetNullableString,
			// while ArtikelnummerValue below uses GetString on the same key.
			get { return GetNullableString(ArtikelnummerFieldID); }
			set { this[ArtikelnummerFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string ArtikelnummerValue
		{
			get { return GetString(ArtikelnummerFieldID); }
		}

		public int? AuspraegungID
		{
			get { return GetNullableInt32(AuspraegungIDFieldID); }
			set { this[AuspraegungIDFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int AuspraegungIDValue
		{
			get { return GetInt32(AuspraegungIDFieldID); }
		}

		public string Variante
		{
			get { return GetNullableString(VarianteFieldID); }
			set { this[VarianteFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string VarianteValue
		{
			get { return GetString(VarianteFieldID); }
		}

		public string Matchcode
		{
			get { return GetNullableString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string MatchcodeValue
		{
			get { return GetString(MatchcodeFieldID); }
		}

		public decimal? Bedarfsmenge
		{
			get { return GetNullableDecimal(BedarfsmengeFieldID); }
			set { this[BedarfsmengeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal BedarfsmengeValue
		{
			get { return GetDecimal(BedarfsmengeFieldID); }
		}

		public decimal? Fertigungsmenge
		{
			get { return GetNullableDecimal(FertigungsmengeFieldID); }
			set { this[FertigungsmengeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal FertigungsmengeValue
		{
			get { return GetDecimal(FertigungsmengeFieldID); }
		}

		public decimal? FMoLG
		{
			get { return GetNullableDecimal(FMoLGFieldID); }
			set { this[FMoLGFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal FMoLGValue
		{
			get { return GetDecimal(FMoLGFieldID); }
		}

		public string Basismengeneinheit
		{
			get { return GetNullableString(BasismengeneinheitFieldID); }
			set { this[BasismengeneinheitFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string BasismengeneinheitValue
		{
			get { return GetString(BasismengeneinheitFieldID); }
		}

		public int? Startwoche
		{
			get { return GetNullableInt32(StartwocheFieldID); }
			set { this[StartwocheFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int StartwocheValue
		{
			get { return GetInt32(StartwocheFieldID); }
		}

		public int? Endwoche
		{
			get { return GetNullableInt32(EndwocheFieldID); }
			set { this[EndwocheFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int EndwocheValue
		{
			get { return GetInt32(EndwocheFieldID); }
		}

		public System.DateTime? Starttermin
		{
			get { return GetNullableDateTime(StartterminFieldID); }
			set { this[StartterminFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.DateTime StartterminValue
		{
			get { return GetDateTime(StartterminFieldID); }
		}

		public System.DateTime? Endtermin
		{
			get { return GetNullableDateTime(EndterminFieldID); }
			set { this[EndterminFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.DateTime EndterminValue
		{
			get { return GetDateTime(EndterminFieldID); }
		}

		public int? ZusammenfassungID
		{
			get { return GetNullableInt32(ZusammenfassungIDFieldID); }
			set { this[ZusammenfassungIDFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int ZusammenfassungIDValue
		{
			get { return GetInt32(ZusammenfassungIDFieldID); }
		}

		public int? SplittenID
		{
			get { return GetNullableInt32(SplittenIDFieldID); }
			set { this[SplittenIDFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int SplittenIDValue
		{
			get { return GetInt32(SplittenIDFieldID); }
		}

		public bool IstZusammengefasst
		{
			// Convert.ToBoolean on a short yields true for any nonzero value. A stored 1 or -1
			// both read as true, and only 0 reads as false.
			get { return Convert.ToBoolean(GetInt16(IstZusammengefasstFieldID)); }
			// Writes true as (short)-1 and false as (short)0. The explicit short cast matches the
			// GetInt16 read, so a value written here reads back the same way: -1 gives true.
			set { if(value) this[IstZusammengefasstFieldID] = (short)-1; else this[IstZusammengefasstFieldID] = (short)0; }
		}

		public bool IstGesplittet
		{
			get { return Convert.ToBoolean(GetInt16(IstGesplittetFieldID)); }
			set { if(value) this[IstGesplittetFieldID] = (short)-1; else this[IstGesplittetFieldID] = (short)0; }
		}

		/// <summary>
		/// System.Nullable&lt;int&gt; is the same type as the int? used by the other columns, so
		/// Einlastung behaves exactly like its neighbours.
		/// </summary>
		public System.Nullable<int> Einlastung
		{
			get { return GetNullableInt32(EinlastungFieldID); }
			set { this[EinlastungFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int EinlastungValue
		{
			get { return GetInt32(EinlastungFieldID); }
		}

		public int? Terminierung
		{
			get { return GetNullableInt32(TerminierungFieldID); }
			set { this[TerminierungFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int TerminierungValue
		{
			get { return GetInt32(TerminierungFieldID); }
		}

		public int? Aufloesung
		{
			get { return GetNullableInt32(AufloesungFieldID); }
			set { this[AufloesungFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int AufloesungValue
		{
			get { return GetInt32(AufloesungFieldID); }
		}

		/// <summary>
		/// MitRessourcenBelegung uses the same -1/0 short encoding as IstZusammengefasst and
		/// IstGesplittet.
		/// </summary>
		public bool MitRessourcenBelegung
		{
			get { return Convert.ToBoolean(GetInt16(MitRessourcenBelegungFieldID)); }
			set { if(value) this[MitRessourcenBelegungFieldID] = (short)-1; else this[MitRessourcenBelegungFieldID] = (short)0; }
		}

		public int? PeriodeHistory
		{
			get { return GetNullableInt32(PeriodeHistoryFieldID); }
			set { this[PeriodeHistoryFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int PeriodeHistoryValue
		{
			get { return GetInt32(PeriodeHistoryFieldID); }
		}

		/// <summary>
		/// Timestamp is exposed as a raw byte array with a setter, without a nullable/Value pair.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Stellt den Typ der entsprechenden Item-Klasse dieser Dateninstanz zur Verfügung.
		/// </summary>
		public override System.Type EntityType
		{
			// Returns this class's type, which is the same type the matching set class reports for
			// its items.
			get { return typeof(PpsDispostapelPositionenItem); }
		}

		/// <summary>
		/// Erzeugt und initialisiert die Instanz einer Datenklasse, basierend auf angegebenen Schlüsselwerten.
		/// </summary>
		public static PpsDispostapelPositionenItem Create(IEntityAdapter adapter
			, int iD, short mandant)
		{
			// Builds an item from the two key values and attaches the adapter through the object
			// initializer after the constructor runs. It does not read from the database.
			return new PpsDispostapelPositionenItem(iD, mandant)
			{
				Adapter = adapter
			};
		}
		/// <summary>
		/// Liest ein Item der Klasse aus der Datenbasis.
		/// </summary>
		public static PpsDispostapelPositionenItem Fetch(IEntityAdapter adapter
			, int iD, short mandant)
		{
			// The shorter overload always passes uncommittedSnapshot as false.
			return Fetch(adapter, iD, mandant, false);
		}
		/// <summary>
		/// Liest ein Item der Klasse aus der Datenbasis.
		/// </summary>
		public static PpsDispostapelPositionenItem Fetch(IEntityAdapter adapter
			, int iD, short mandant, bool uncommittedSnapshot)
		{
			// A fresh parameter list per call, so one caller's snapshot flag or key clauses are
			// never mixed into another's query.
			var parameters = new Data.QueryParameterList();
			// The snapshot flag is set on the list before the key clauses are added. It travels
			// with the same list object that is handed to the adapter.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Uses the field-name constants rather than string literals, so these clause keys
			// match the keys the properties use.
			parameters.AddClauseParameter(IDFieldID, iD);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			// Both keyed overloads end here, in the parameter-list overload, which is also public
			// for callers that need other clauses.
			return Fetch(adapter, parameters);
		}
		/// <summary>
		/// Liest ein Item der Klasse aus der Datenbasis.
		/// </summary>
		public static PpsDispostapelPositionenItem Fetch(IEntityAdapter adapter, Data.QueryParameterList parameters)
		{
			// Delegates the whole read to the adapter and returns whatever item it produces for
			// these parameters.
			return adapter.Fetch<PpsDispostapelPositionenItem>(parameters);
		}
		/// <summary>
		/// Löscht ein Item der Klasse aus der Datenbasis unter Berücksichtigung der definierten Löschregeln.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter
			, int iD, short mandant)
		{
			// Only the key fields are set on the item passed for deletion. No other column values
			// are loaded first.
			var item = new PpsDispostapelPositionenItem(iD, mandant);
			// Returns only the IsSucceeded flag of the TryDelete result. The rest of that result
			// is not returned.
			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// Überträgt Daten von mit Fremdschlüsseln (sofern vorhanden) referenzierten Items, indem Fremdschlüsselwerte
		/// in referenzierte Felder kopiert werden; wird beim Speichern ausgeführt.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{}
	}
}
