using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a item of the table [t_pps_ek_rueckmeldung]. [Generiert]
	/// </summary>
	[System.Serializable]
	public class PpsEkRueckmeldungItem : EntityItem
	{
		#region Konstanten

		/// <summary>
		/// Field ID constants name the columns for the indexer and getters. FindItem in the set
		/// class uses the same names as literals.
		/// </summary>
		public const string RueckmeldungIDFieldID = "RueckmeldungID";
		public const string MandantFieldID = "Mandant";
		public const string VorPosIDFieldID = "VorPosID";
		public const string ArtikelnummerFieldID = "Artikelnummer";
		public const string AuspraegungIDFieldID = "AuspraegungID";
		public const string BelIDWeFieldID = "BelIDWe";
		public const string BelPosIDWeFieldID = "BelPosIDWe";
		public const string BelegnummerWeFieldID = "BelegnummerWe";
		public const string BelIDFaFieldID = "BelIDFa";
		public const string BelPosIDFaFieldID = "BelPosIDFa";
		public const string MengeRueckgemeldetFieldID = "MengeRueckgemeldet";
		public const string DatumFieldID = "Datum";
		public const string TimestampFieldID = "Timestamp";
		#endregion

		/// <summary>
		/// Initialisiert eine neue Instanz der PpsEkRueckmeldungItem-Klasse.
		/// </summary>
		public PpsEkRueckmeldungItem()
		{}

		/// <summary>
		/// Initialisiert eine neue Instanz der PpsEkRueckmeldungItem-Klasse auf Basis der angegebenen Schlüsselwerte.
		/// </summary>
		public PpsEkRueckmeldungItem(int rueckmeldungID, short mandant)
		{
			// RueckmeldungID and Mandant form the key for Fetch, Delete and FindItem.
			this.RueckmeldungID = rueckmeldungID;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initialisiert eine neue Instanz der PpsEkRueckmeldungItem-Klasse auf Basis eines vorhandenen Items.
		/// </summary>
		public PpsEkRueckmeldungItem(PpsEkRueckmeldungItem source)
		{
			// The copy keeps the source's key, including RueckmeldungID. Storing it unchanged
			// addresses the same key as the source.
			Clone(source);
		}

		public int RueckmeldungID
		{
			get { return GetInt32(RueckmeldungIDFieldID); }
			set { this[RueckmeldungIDFieldID] = value; }
		}

		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		public int? VorPosID
		{
			get { return GetNullableInt32(VorPosIDFieldID); }
			set { this[VorPosIDFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int VorPosIDValue
		{
			get { return GetInt32(VorPosIDFieldID); }
		}

		public string Artikelnummer
		{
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

		public int? BelIDWe
		{
			get { return GetNullableInt32(BelIDWeFieldID); }
			set { this[BelIDWeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int BelIDWeValue
		{
			get { return GetInt32(BelIDWeFieldID); }
		}

		public int? BelPosIDWe
		{
			get { return GetNullableInt32(BelPosIDWeFieldID); }
			set { this[BelPosIDWeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int BelPosIDWeValue
		{
			get { return GetInt32(BelPosIDWeFieldID); }
		}

		public int? BelegnummerWe
		{
			get { return GetNullableInt32(BelegnummerWeFieldID); }
			set { this[BelegnummerWeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int BelegnummerWeValue
		{
			get { return GetInt32(BelegnummerWeFieldID); }
		}

		public int? BelIDFa
		{
			get { return GetNullableInt32(BelIDFaFieldID); }
			set { this[BelIDFaFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int BelIDFaValue
		{
			get { return GetInt32(BelIDFaFieldID); }
		}

		public int? BelPosIDFa
		{
			get { return GetNullableInt32(BelPosIDFaFieldID); }
			set { this[BelPosIDFaFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int BelPosIDFaValue
		{
			get { return GetInt32(BelPosIDFaFieldID); }
		}

		/// <summary>
		/// Non-nullable, unlike the other value columns. An empty column is returned in whatever
		/// form GetDecimal yields, with no null to signal it.
		/// </summary>
		public decimal MengeRueckgemeldet
		{
			get { return GetDecimal(MengeRueckgemeldetFieldID); }
			set { this[MengeRueckgemeldetFieldID] = value; }
		}

		public System.DateTime? Datum
		{
			get { return GetNullableDateTime(DatumFieldID); }
			set { this[DatumFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.DateTime DatumValue
		{
			get { return GetDateTime(DatumFieldID); }
		}

		/// <summary>
		/// Raw bytes hidden from binding, and copied along with the other fields by Clone.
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
			get { return typeof(PpsEkRueckmeldungItem); }
		}

		/// <summary>
		/// Erzeugt und initialisiert die Instanz einer Datenklasse, basierend auf angegebenen Schlüsselwerten.
		/// </summary>
		public static PpsEkRueckmeldungItem Create(IEntityAdapter adapter
			, int rueckmeldungID, short mandant)
		{
			return new PpsEkRueckmeldungItem(rueckmeldungID, mandant)
			{
				Adapter = adapter
			};
		}
		/// <summary>
		/// Liest ein Item der Klasse aus der Datenbasis.
		/// </summary>
		public static PpsEkRueckmeldungItem Fetch(IEntityAdapter adapter
			, int rueckmeldungID, short mandant)
		{
			// Committed reads by default. The overload with uncommittedSnapshot set to true also
			// reads uncommitted rows.
			return Fetch(adapter, rueckmeldungID, mandant, false);
		}
		/// <summary>
		/// Liest ein Item der Klasse aus der Datenbasis.
		/// </summary>
		public static PpsEkRueckmeldungItem Fetch(IEntityAdapter adapter
			, int rueckmeldungID, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new Data.QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Clause keys match the column constants, so the filter is on both key columns.
			parameters.AddClauseParameter(RueckmeldungIDFieldID, rueckmeldungID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		/// <summary>
		/// Liest ein Item der Klasse aus der Datenbasis.
		/// </summary>
		public static PpsEkRueckmeldungItem Fetch(IEntityAdapter adapter, Data.QueryParameterList parameters)
		{
			return adapter.Fetch<PpsEkRueckmeldungItem>(parameters);
		}
		/// <summary>
		/// Löscht ein Item der Klasse aus der Datenbasis unter Berücksichtigung der definierten Löschregeln.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter
			, int rueckmeldungID, short mandant)
		{
			// A key-only item is passed, since TryDelete needs only the key. The result is false
			// when the delete fails or a deletion rule refuses it.
			var item = new PpsEkRueckmeldungItem(rueckmeldungID, mandant);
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
