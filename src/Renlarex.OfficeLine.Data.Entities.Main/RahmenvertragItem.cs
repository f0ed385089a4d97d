namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.OfficeLine.Data;
	using Renlarex.OfficeLine.Data.Entities;
	using System.ComponentModel;

	/// <summary>
	/// The Rahmenvertrag table.
	/// </summary>
	[Serializable()]
	public class RahmenvertragItem : EntityItem
	{
		#region Columns

		/// <summary>
		/// The Id column.
		/// </summary>
		public const string IdFieldID = "Id";

		/// <summary>
		/// The Mandant column.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Typ.
		/// </summary>
		public const string TypFieldID = "Typ";

		/// <summary>
		/// Matchcode.
		/// </summary>
		public const string MatchcodeFieldID = "Matchcode";

		/// <summary>
		/// Bezeichnung1.
		/// </summary>
		public const string Bezeichnung1FieldID = "Bezeichnung1";

		/// <summary>
		/// Bezeichnung2.
		/// </summary>
		public const string Bezeichnung2FieldID = "Bezeichnung2";

		/// <summary>
		/// Artikelnummer.
		/// </summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";

		/// <summary>
		/// AuspraegungId.
		/// </summary>
		public const string AuspraegungIdFieldID = "AuspraegungId";

		/// <summary>
		/// Kto.
		/// </summary>
		public const string KtoFieldID = "Kto";

		/// <summary>
		/// Rahmenmenge.
		/// </summary>
		public const string RahmenmengeFieldID = "Rahmenmenge";

		/// <summary>
		/// Rahmenpreis.
		/// </summary>
		public const string RahmenpreisFieldID = "Rahmenpreis";

		/// <summary>
		/// Wkz.
		/// </summary>
		public const string WkzFieldID = "Wkz";

		/// <summary>
		/// Vertragsbeginn.
		/// </summary>
		public const string VertragsbeginnFieldID = "Vertragsbeginn";

		/// <summary>
		/// Vertragsende.
		/// </summary>
		public const string VertragsendeFieldID = "Vertragsende";

		/// <summary>
		/// BelID.
		/// </summary>
		public const string BelIDFieldID = "BelID";

		/// <summary>
		/// BelPosID.
		/// </summary>
		public const string BelPosIDFieldID = "BelPosID";

		/// <summary>
		/// Belegnummer.
		/// </summary>
		public const string BelegnummerFieldID = "Belegnummer";

		/// <summary>
		/// Ueberbuchbar.
		/// </summary>
		public const string UeberbuchbarFieldID = "Ueberbuchbar";

		/// <summary>
		/// IstBeendet.
		/// </summary>
		public const string IstBeendetFieldID = "IstBeendet";

		/// <summary>
		/// Erstellt.
		/// </summary>
		public const string ErstelltFieldID = "Erstellt";

		/// <summary>
		/// ErstelltBearbeiter.
		/// </summary>
		public const string ErstelltBearbeiterFieldID = "ErstelltBearbeiter";

		/// <summary>
		/// Geaendert.
		/// </summary>
		public const string GeaendertFieldID = "Geaendert";

		/// <summary>
		/// GeaendertBearbeiter.
		/// </summary>
		public const string GeaendertBearbeiterFieldID = "GeaendertBearbeiter";

		/// <summary>
		/// Beendetdatum.
		/// </summary>
		public const string BeendetdatumFieldID = "Beendetdatum";

		/// <summary>
		/// IstAbrufErstellt.
		/// </summary>
		public const string IstAbrufErstelltFieldID = "IstAbrufErstellt";

		/// <summary>
		/// BelIdAbruf.
		/// </summary>
		public const string BelIdAbrufFieldID = "BelIdAbruf";

		/// <summary>
		/// VertragsnummerExtern.
		/// </summary>
		public const string VertragsnummerExternFieldID = "VertragsnummerExtern";

		/// <summary>
		/// Aktiv.
		/// </summary>
		public const string AktivFieldID = "Aktiv";

		/// <summary>
		/// MengeneinheitVKEK.
		/// </summary>
		public const string MengeneinheitVKEKFieldID = "MengeneinheitVKEK";

		/// <summary>
		/// VerpackungseinheitVKEK.
		/// </summary>
		public const string VerpackungseinheitVKEKFieldID = "VerpackungseinheitVKEK";

		/// <summary>
		/// PreiseinheitVKEK.
		/// </summary>
		public const string PreiseinheitVKEKFieldID = "PreiseinheitVKEK";

		/// <summary>
		/// UmrechnungsfaktorVKEK.
		/// </summary>
		public const string UmrechnungsfaktorVKEKFieldID = "UmrechnungsfaktorVKEK";

		/// <summary>
		/// UmrechnungsfaktorVPVKEK.
		/// </summary>
		public const string UmrechnungsfaktorVPVKEKFieldID = "UmrechnungsfaktorVPVKEK";

		/// <summary>
		/// Mindestbestellmenge.
		/// </summary>
		public const string MindestbestellmengeFieldID = "Mindestbestellmenge";

		/// <summary>
		/// Wiederbeschaffungszeit.
		/// </summary>
		public const string WiederbeschaffungszeitFieldID = "Wiederbeschaffungszeit";

		/// <summary>
		/// Vorgangsverhalten.
		/// </summary>
		public const string VorgangsverhaltenFieldID = "Vorgangsverhalten";

		/// <summary>
		/// Dispoverhalten.
		/// </summary>
		public const string DispoverhaltenFieldID = "Dispoverhalten";

		/// <summary>
		/// Rahmenvertragstext.
		/// </summary>
		public const string RahmenvertragstextFieldID = "Rahmenvertragstext";

		/// <summary>
		/// RahmenvertragstextHTML.
		/// </summary>
		public const string RahmenvertragstextHTMLFieldID = "RahmenvertragstextHTML";

		/// <summary>
		/// RahmenvertragstextRTF.
		/// </summary>
		public const string RahmenvertragstextRTFFieldID = "RahmenvertragstextRTF";

		/// <summary>
		/// Dimensionstext.
		/// </summary>
		public const string DimensionstextFieldID = "Dimensionstext";

		/// <summary>
		/// DimensionstextHTML.
		/// </summary>
		public const string DimensionstextHTMLFieldID = "DimensionstextHTML";

		/// <summary>
		/// DimensionstextRTF.
		/// </summary>
		public const string DimensionstextRTFFieldID = "DimensionstextRTF";

		/// <summary>
		/// Langtext.
		/// </summary>
		public const string LangtextFieldID = "Langtext";

		/// <summary>
		/// LangtextHTML.
		/// </summary>
		public const string LangtextHTMLFieldID = "LangtextHTML";

		/// <summary>
		/// LangtextRTF.
		/// </summary>
		public const string LangtextRTFFieldID = "LangtextRTF";

		/// <summary>
		/// Werkschluessel.
		/// </summary>
		public const string WerkschluesselFieldID = "Werkschluessel";

		/// <summary>
		/// Abladestelle.
		/// </summary>
		public const string AbladestelleFieldID = "Abladestelle";

		/// <summary>
		/// VorschauzeitWochen.
		/// </summary>
		public const string VorschauzeitWochenFieldID = "VorschauzeitWochen";

		/// <summary>
		/// ProtokollschwelleProzent.
		/// </summary>
		public const string ProtokollschwelleProzentFieldID = "ProtokollschwelleProzent";

		/// <summary>
		/// NullstellungDatum.
		/// </summary>
		public const string NullstellungDatumFieldID = "NullstellungDatum";

		/// <summary>
		/// Vortragsmenge.
		/// </summary>
		public const string VortragsmengeFieldID = "Vortragsmenge";

		/// <summary>
		/// DFUErstellung.
		/// </summary>
		public const string DFUErstellungFieldID = "DFUErstellung";

		/// <summary>
		/// Anlieferintervall.
		/// </summary>
		public const string AnlieferintervallFieldID = "Anlieferintervall";

		/// <summary>
		/// Abruftag.
		/// </summary>
		public const string AbruftagFieldID = "Abruftag";

		/// <summary>
		/// StapelId.
		/// </summary>
		public const string StapelIdFieldID = "StapelId";

		/// <summary>
		/// Fertigungsfreigabe.
		/// </summary>
		public const string FertigungsfreigabeFieldID = "Fertigungsfreigabe";

		/// <summary>
		/// Materialfreigabe.
		/// </summary>
		public const string MaterialfreigabeFieldID = "Materialfreigabe";

		/// <summary>
		/// Verwendungsschluessel.
		/// </summary>
		public const string VerwendungsschluesselFieldID = "Verwendungsschluessel";

		/// <summary>
		/// Kontierungssschluessel.
		/// </summary>
		public const string KontierungssschluesselFieldID = "Kontierungssschluessel";

		/// <summary>
		/// BelIdLetzterEingang.
		/// </summary>
		public const string BelIdLetzterEingangFieldID = "BelIdLetzterEingang";

		/// <summary>
		/// LetzterEingangErfassung.
		/// </summary>
		public const string LetzterEingangErfassungFieldID = "LetzterEingangErfassung";

		/// <summary>
		/// MengeLetzterEingang.
		/// </summary>
		public const string MengeLetzterEingangFieldID = "MengeLetzterEingang";

		/// <summary>
		/// ZeichenKunde.
		/// </summary>
		public const string ZeichenKundeFieldID = "ZeichenKunde";

		/// <summary>
		/// Eingangsfortschrittszahl.
		/// </summary>
		public const string EingangsfortschrittszahlFieldID = "Eingangsfortschrittszahl";

		/// <summary>
		/// BelIdAbrufAlt.
		/// </summary>
		public const string BelIdAbrufAltFieldID = "BelIdAbrufAlt";


		/// <summary>
		/// Timestamp.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion // Columns

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the RahmenvertragItem class.
		/// </summary>
		public RahmenvertragItem()
			: base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the RahmenvertragItem class.
		/// </summary>
		/// <param name="id">The initial value for the Id field.</param>
		/// <param name="mandant">The initial value for the Mandant field.</param>
		public RahmenvertragItem(int id, short mandant)
			: base()
		{
			// Id and Mandant are the key columns that Fetch and Delete match on, so they are set
			// here before anything else.
			this.Id = id;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the RahmenvertragItem class.
		/// </summary>
		/// <param name="source">The entity item to clone.</param>
		public RahmenvertragItem(RahmenvertragItem source)
			: base()
		{
			// Clone runs first because it copies every column, the key included; the reset below
			// has to come after it or the source's Id would stay on the copy.
			this.Clone(source);
				
			// The copy constructor clears the key so the clone counts as a new record; Mandant is
			// kept from the source, so the copy stays under the same mandant.
			Id = (int)0;
		}
		#endregion // Constructors

		#region Properties

		/// <summary>
		/// The Id column.
		/// </summary>
		/// <value>The Id column.</value>
		public int Id
		{
			get
			{
				return this.GetInt32(IdFieldID);
			}
			set
			{
				this[IdFieldID] = value;
			}
		}

		/// <summary>
		/// The Mandant column.
		/// </summary>
		/// <value>The Mandant column.</value>
		public short Mandant
		{
			get
			{
				return this.GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}

		/// <summary>
		/// Typ.
		/// </summary>
		/// <value>Typ.</value>
		public string Typ
		{
			get
			{
				return this.GetNullableString(TypFieldID);
			}
			set
			{
				this[TypFieldID] = value;
			}
		}

		/// <summary>
		/// Typ (readonly).
		/// </summary>
		/// <value>Typ.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string TypValue
		{
			get
			{
				// Unlike Typ, this goes through GetString rather than GetNullableString. It is
				// hidden from data binding and from the designer, so bound grids only show the
				// nullable Typ property.
				return this.GetString(TypFieldID);
			}
		}

		/// <summary>
		/// Matchcode.
		/// </summary>
		/// <value>Matchcode.</value>
		public string Matchcode
		{
			get
			{
				return this.GetNullableString(MatchcodeFieldID);
			}
			set
			{
				this[MatchcodeFieldID] = value;
			}
		}

		/// <summary>
		/// Matchcode (readonly).
		/// </summary>
		/// <value>Matchcode.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string MatchcodeValue
		{
			get
			{
				return this.GetString(MatchcodeFieldID);
			}
		}

		/// <summary>
		/// Bezeichnung1.
		/// </summary>
		/// <value>Bezeichnung1.</value>
		public string Bezeichnung1
		{
			get
			{
				return this.GetNullableString(Bezeichnung1FieldID);
			}
			set
			{
				this[Bezeichnung1FieldID] = value;
			}
		}

		/// <summary>
		/// Bezeichnung1 (readonly).
		/// </summary>
		/// <value>Bezeichnung1.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string Bezeichnung1Value
		{
			get
			{
				return this.GetString(Bezeichnung1FieldID);
			}
		}

		/// <summary>
		/// Bezeichnung2.
		/// </summary>
		/// <value>Bezeichnung2.</value>
		public string Bezeichnung2
		{
			get
			{
				return this.GetNullableString(Bezeichnung2FieldID);
			}
			set
			{
				this[Bezeichnung2FieldID] = value;
			}
		}

		/// <summary>
		/// Bezeichnung2 (readonly).
		/// </summary>
		/// <value>Bezeichnung2.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string Bezeichnung2Value
		{
			get
			{
				return this.GetString(Bezeichnung2FieldID);
			}
		}

		/// <summary>
		/// Artikelnummer.
		/// </summary>
		/// <value>Artikelnummer.</value>
		public string Artikelnummer
		{
			get
			{
				return this.GetNullableString(ArtikelnummerFieldID);
			}
			set
			{
				this[ArtikelnummerFieldID] = value;
			}
		}

		/// <summary>
		/// Artikelnummer (readonly).
		/// </summary>
		/// <value>Artikelnummer.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ArtikelnummerValue
		{
			get
			{
				return this.GetString(ArtikelnummerFieldID);
			}
		}

		/// <summary>
		/// AuspraegungId.
		/// </summary>
		/// <value>AuspraegungId.</value>
		public int AuspraegungId
		{
			get
			{
				return this.GetInt32(AuspraegungIdFieldID);
			}
			set
			{
				this[AuspraegungIdFieldID] = value;
			}
		}

		/// <summary>
		/// Kto.
		/// </summary>
		/// <value>Kto.</value>
		public string Kto
		{
			get
			{
				return this.GetNullableString(KtoFieldID);
			}
			set
			{
				this[KtoFieldID] = value;
			}
		}

		/// <summary>
		/// Kto (readonly).
		/// </summary>
		/// <value>Kto.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string KtoValue
		{
			get
			{
				return this.GetString(KtoFieldID);
			}
		}

		/// <summary>
		/// Rahmenmenge.
		/// </summary>
		/// <value>Rahmenmenge.</value>
		public decimal? Rahmenmenge
		{
			get
			{
				return this.GetNullableDecimal(RahmenmengeFieldID);
			}
			set
			{
				this[RahmenmengeFieldID] = value;
			}
		}

		/// <summary>
		/// Rahmenmenge (readonly).
		/// </summary>
		/// <value>Rahmenmenge.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal RahmenmengeValue
		{
			get
			{
				// Nonnullable view of Rahmenmenge for code that needs a plain decimal; what it
				// returns for a null column is up to GetDecimal.
				return this.GetDecimal(RahmenmengeFieldID);
			}
		}

		/// <summary>
		/// Rahmenpreis.
		/// </summary>
		/// <value>Rahmenpreis.</value>
		public decimal? Rahmenpreis
		{
			get
			{
				return this.GetNullableDecimal(RahmenpreisFieldID);
			}
			set
			{
				this[RahmenpreisFieldID] = value;
			}
		}

		/// <summary>
		/// Rahmenpreis (readonly).
		/// </summary>
		/// <value>Rahmenpreis.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal RahmenpreisValue
		{
			get
			{
				return this.GetDecimal(RahmenpreisFieldID);
			}
		}

		/// <summary>
		/// Wkz.
		/// </summary>
		/// <value>Wkz.</value>
		public string Wkz
		{
			get
			{
				return this.GetNullableString(WkzFieldID);
			}
			set
			{
				this[WkzFieldID] = value;
			}
		}

		/// <summary>
		/// Wkz (readonly).
		/// </summary>
		/// <value>Wkz.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string WkzValue
		{
			get
			{
				return this.GetString(WkzFieldID);
			}
		}

		/// <summary>
		/// Vertragsbeginn.
		/// </summary>
		/// <value>Vertragsbeginn.</value>
		public DateTime? Vertragsbeginn
		{
			get
			{
				return this.GetNullableDateTime(VertragsbeginnFieldID);
			}
			set
			{
				this[VertragsbeginnFieldID] = value;
			}
		}

		/// <summary>
		/// Vertragsbeginn (readonly).
		/// </summary>
		/// <value>Vertragsbeginn.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime VertragsbeginnValue
		{
			get
			{
				return this.GetDateTime(VertragsbeginnFieldID);
			}
		}

		/// <summary>
		/// Vertragsende.
		/// </summary>
		/// <value>Vertragsende.</value>
		public DateTime? Vertragsende
		{
			get
			{
				return this.GetNullableDateTime(VertragsendeFieldID);
			}
			set
			{
				this[VertragsendeFieldID] = value;
			}
		}

		/// <summary>
		/// Vertragsende (readonly).
		/// </summary>
		/// <value>Vertragsende.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime VertragsendeValue
		{
			get
			{
				return this.GetDateTime(VertragsendeFieldID);
			}
		}

		/// <summary>
		/// BelID.
		/// </summary>
		/// <value>BelID.</value>
		public int? BelID
		{
			get
			{
				return this.GetNullableInt32(BelIDFieldID);
			}
			set
			{
				this[BelIDFieldID] = value;
			}
		}

		/// <summary>
		/// BelID (readonly).
		/// </summary>
		/// <value>BelID.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int BelIDValue
		{
			get
			{
				return this.GetInt32(BelIDFieldID);
			}
		}

		/// <summary>
		/// BelPosID.
		/// </summary>
		/// <value>BelPosID.</value>
		public int? BelPosID
		{
			get
			{
				return this.GetNullableInt32(BelPosIDFieldID);
			}
			set
			{
				this[BelPosIDFieldID] = value;
			}
		}

		/// <summary>
		/// BelPosID (readonly).
		/// </summary>
		/// <value>BelPosID.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int BelPosIDValue
		{
			get
			{
				return this.GetInt32(BelPosIDFieldID);
			}
		}

		/// <summary>
		/// Belegnummer.
		/// </summary>
		/// <value>Belegnummer.</value>
		public int? Belegnummer
		{
			get
			{
				return this.GetNullableInt32(BelegnummerFieldID);
			}
			set
			{
				this[BelegnummerFieldID] = value;
			}
		}

		/// <summary>
		/// Belegnummer (readonly).
		/// </summary>
		/// <value>Belegnummer.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int BelegnummerValue
		{
			get
			{
				return this.GetInt32(BelegnummerFieldID);
			}
		}

		/// <summary>
		/// Ueberbuchbar.
		/// </summary>
		/// <value>Ueberbuchbar.</value>
		public short? Ueberbuchbar
		{
			get
			{
				return this.GetNullableInt16(UeberbuchbarFieldID);
			}
			set
			{
				this[UeberbuchbarFieldID] = value;
			}
		}

		/// <summary>
		/// Ueberbuchbar (readonly).
		/// </summary>
		/// <value>Ueberbuchbar.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short UeberbuchbarValue
		{
			get
			{
				return this.GetInt16(UeberbuchbarFieldID);
			}
		}

		/// <summary>
		/// IstBeendet.
		/// </summary>
		/// <value>IstBeendet.</value>
		public short? IstBeendet
		{
			get
			{
				return this.GetNullableInt16(IstBeendetFieldID);
			}
			set
			{
				this[IstBeendetFieldID] = value;
			}
		}

		/// <summary>
		/// IstBeendet (readonly).
		/// </summary>
		/// <value>IstBeendet.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short IstBeendetValue
		{
			get
			{
				return this.GetInt16(IstBeendetFieldID);
			}
		}

		/// <summary>
		/// Erstellt.
		/// </summary>
		/// <value>Erstellt.</value>
		public DateTime? Erstellt
		{
			get
			{
				return this.GetNullableDateTime(ErstelltFieldID);
			}
			set
			{
				this[ErstelltFieldID] = value;
			}
		}

		/// <summary>
		/// Erstellt (readonly).
		/// </summary>
		/// <value>Erstellt.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime ErstelltValue
		{
			get
			{
				return this.GetDateTime(ErstelltFieldID);
			}
		}

		/// <summary>
		/// ErstelltBearbeiter.
		/// </summary>
		/// <value>ErstelltBearbeiter.</value>
		public string ErstelltBearbeiter
		{
			get
			{
				return this.GetNullableString(ErstelltBearbeiterFieldID);
			}
			set
			{
				this[ErstelltBearbeiterFieldID] = value;
			}
		}

		/// <summary>
		/// ErstelltBearbeiter (readonly).
		/// </summary>
		/// <value>ErstelltBearbeiter.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ErstelltBearbeiterValue
		{
			get
			{
				return this.GetString(ErstelltBearbeiterFieldID);
			}
		}

		/// <summary>
		/// Geaendert.
		/// </summary>
		/// <value>Geaendert.</value>
		public DateTime? Geaendert
		{
			get
			{
				return this.GetNullableDateTime(GeaendertFieldID);
			}
			set
			{
				this[GeaendertFieldID] = value;
			}
		}

		/// <summary>
		/// Geaendert (readonly).
		/// </summary>
		/// <value>Geaendert.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime GeaendertValue
		{
			get
			{
				return this.GetDateTime(GeaendertFieldID);
			}
		}

		/// <summary>
		/// GeaendertBearbeiter.
		/// </summary>
		/// <value>GeaendertBearbeiter.</value>
		public string GeaendertBearbeiter
		{
			get
			{
				return this.GetNullableString(GeaendertBearbeiterFieldID);
			}
			set
			{
				this[GeaendertBearbeiterFieldID] = value;
			}
		}

		/// <summary>
		/// GeaendertBearbeiter (readonly).
		/// </summary>
		/// <value>GeaendertBearbeiter.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string GeaendertBearbeiterValue
		{
			get
			{
				return this.GetString(GeaendertBearbeiterFieldID);
			}
		}

		/// <summary>
		/// Beendetdatum.
		/// </summary>
		/// <value>Beendetdatum.</value>
		public DateTime? Beendetdatum
		{
			get
			{
				return this.GetNullableDateTime(BeendetdatumFieldID);
			}
			set
			{
				this[BeendetdatumFieldID] = value;
			}
		}

		/// <summary>
		/// Beendetdatum (readonly).
		/// </summary>
		/// <value>Beendetdatum.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime BeendetdatumValue
		{
			get
			{
				return this.GetDateTime(BeendetdatumFieldID);
			}
		}

		/// <summary>
		/// IstAbrufErstellt.
		/// </summary>
		/// <value>IstAbrufErstellt.</value>
		public bool IstAbrufErstellt
		{
			get
			{
				// Convert.ToBoolean treats every nonzero short as true, so -1 and 1 both give true
				// and only 0 gives false.
				return Convert.ToBoolean(this.GetInt16(IstAbrufErstelltFieldID));
			}
			set
			{
				if (value == true)
				{
					// True is stored as -1, not 1, so code that tests this column for exactly -1
					// finds the rows written here. The getter reads any nonzero value as true, so
					// 1 still reads back as true.
					this[IstAbrufErstelltFieldID] = (short)-1;
				}
				else
				{
					this[IstAbrufErstelltFieldID] = (short)0;
				}
			}
		}

		/// <summary>
		/// BelIdAbruf.
		/// </summary>
		/// <value>BelIdAbruf.</value>
		public int? BelIdAbruf
		{
			get
			{
				return this.GetNullableInt32(BelIdAbrufFieldID);
			}
			set
			{
				this[BelIdAbrufFieldID] = value;
			}
		}

		/// <summary>
		/// BelIdAbruf (readonly).
		/// </summary>
		/// <value>BelIdAbruf.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int BelIdAbrufValue
		{
			get
			{
				return this.GetInt32(BelIdAbrufFieldID);
			}
		}

		/// <summary>
		/// VertragsnummerExtern.
		/// </summary>
		/// <value>VertragsnummerExtern.</value>
		public string VertragsnummerExtern
		{
			get
			{
				return this.GetNullableString(VertragsnummerExternFieldID);
			}
			set
			{
				this[VertragsnummerExternFieldID] = value;
			}
		}

		/// <summary>
		/// VertragsnummerExtern (readonly).
		/// </summary>
		/// <value>VertragsnummerExtern.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string VertragsnummerExternValue
		{
			get
			{
				return this.GetString(VertragsnummerExternFieldID);
			}
		}

		/// <summary>
		/// Aktiv.
		/// </summary>
		/// <value>Aktiv.</value>
		public bool Aktiv
		{
			get
			{
				// Any nonzero stored value counts as active; only 0 reads as inactive.
				return Convert.ToBoolean(this.GetInt16(AktivFieldID));
			}
			set
			{
				if (value == true)
				{
					// As with IstAbrufErstellt, true is written as -1 and false as 0. The getter
					// accepts any nonzero value as true.
					this[AktivFieldID] = (short)-1;
				}
				else
				{
					this[AktivFieldID] = (short)0;
				}
			}
		}

		/// <summary>
		/// MengeneinheitVKEK.
		/// </summary>
		/// <value>MengeneinheitVKEK.</value>
		public string MengeneinheitVKEK
		{
			get
			{
				return this.GetNullableString(MengeneinheitVKEKFieldID);
			}
			set
			{
				this[MengeneinheitVKEKFieldID] = value;
			}
		}

		/// <summary>
		/// MengeneinheitVKEK (readonly).
		/// </summary>
		/// <value>MengeneinheitVKEK.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string MengeneinheitVKEKValue
		{
			get
			{
				return this.GetString(MengeneinheitVKEKFieldID);
			}
		}

		/// <summary>
		/// VerpackungseinheitVKEK.
		/// </summary>
		/// <value>VerpackungseinheitVKEK.</value>
		public string VerpackungseinheitVKEK
		{
			get
			{
				return this.GetNullableString(VerpackungseinheitVKEKFieldID);
			}
			set
			{
				this[VerpackungseinheitVKEKFieldID] = value;
			}
		}

		/// <summary>
		/// VerpackungseinheitVKEK (readonly).
		/// </summary>
		/// <value>VerpackungseinheitVKEK.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string VerpackungseinheitVKEKValue
		{
			get
			{
				return this.GetString(VerpackungseinheitVKEKFieldID);
			}
		}

		/// <summary>
		/// PreiseinheitVKEK.
		/// </summary>
		/// <value>PreiseinheitVKEK.</value>
		public short PreiseinheitVKEK
		{
			get
			{
				return this.GetInt16(PreiseinheitVKEKFieldID);
			}
			set
			{
				this[PreiseinheitVKEKFieldID] = value;
			}
		}

		/// <summary>
		/// UmrechnungsfaktorVKEK.
		/// </summary>
		/// <value>UmrechnungsfaktorVKEK.</value>
		public decimal UmrechnungsfaktorVKEK
		{
			get
			{
				return this.GetDecimal(UmrechnungsfaktorVKEKFieldID);
			}
			set
			{
				this[UmrechnungsfaktorVKEKFieldID] = value;
			}
		}

		/// <summary>
		/// UmrechnungsfaktorVPVKEK.
		/// </summary>
		/// <value>UmrechnungsfaktorVPVKEK.</value>
		public decimal UmrechnungsfaktorVPVKEK
		{
			get
			{
				return this.GetDecimal(UmrechnungsfaktorVPVKEKFieldID);
			}
			set
			{
				this[UmrechnungsfaktorVPVKEKFieldID] = value;
			}
		}

		/// <summary>
		/// Mindestbestellmenge.
		/// </summary>
		/// <value>Mindestbestellmenge.</value>
		public decimal Mindestbestellmenge
		{
			get
			{
				return this.GetDecimal(MindestbestellmengeFieldID);
			}
			set
			{
				this[MindestbestellmengeFieldID] = value;
			}
		}

		/// <summary>
		/// Wiederbeschaffungszeit.
		/// </summary>
		/// <value>Wiederbeschaffungszeit.</value>
		public short Wiederbeschaffungszeit
		{
			get
			{
				return this.GetInt16(WiederbeschaffungszeitFieldID);
			}
			set
			{
				this[WiederbeschaffungszeitFieldID] = value;
			}
		}

		/// <summary>
		/// Vorgangsverhalten.
		/// </summary>
		/// <value>Vorgangsverhalten.</value>
		public short Vorgangsverhalten
		{
			get
			{
				return this.GetInt16(VorgangsverhaltenFieldID);
			}
			set
			{
				this[VorgangsverhaltenFieldID] = value;
			}
		}

		/// <summary>
		/// Dispoverhalten.
		/// </summary>
		/// <value>Dispoverhalten.</value>
		public short Dispoverhalten
		{
			get
			{
				return this.GetInt16(DispoverhaltenFieldID);
			}
			set
			{
				this[DispoverhaltenFieldID] = value;
			}
		}

		/// <summary>
		/// Rahmenvertragstext.
		/// </summary>
		/// <value>Rahmenvertragstext.</value>
		public string Rahmenvertragstext
		{
			get
			{
				return this.GetNullableString(RahmenvertragstextFieldID);
			}
			set
			{
				this[RahmenvertragstextFieldID] = value;
			}
		}

		/// <summary>
		/// Rahmenvertragstext (readonly).
		/// </summary>
		/// <value>Rahmenvertragstext.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string RahmenvertragstextValue
		{
			get
			{
				return this.GetString(RahmenvertragstextFieldID);
			}
		}

		/// <summary>
		/// RahmenvertragstextHTML.
		/// </summary>
		/// <value>RahmenvertragstextHTML.</value>
		public string RahmenvertragstextHTML
		{
			get
			{
				return this.GetNullableString(RahmenvertragstextHTMLFieldID);
			}
			set
			{
				this[RahmenvertragstextHTMLFieldID] = value;
			}
		}

		/// <summary>
		/// RahmenvertragstextHTML (readonly).
		/// </summary>
		/// <value>RahmenvertragstextHTML.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string RahmenvertragstextHTMLValue
		{
			get
			{
				return this.GetString(RahmenvertragstextHTMLFieldID);
			}
		}

		/// <summary>
		/// RahmenvertragstextRTF.
		/// </summary>
		/// <value>RahmenvertragstextRTF.</value>
		public string RahmenvertragstextRTF
		{
			get
			{
				return this.GetNullableString(RahmenvertragstextRTFFieldID);
			}
			set
			{
				this[RahmenvertragstextRTFFieldID] = value;
			}
		}

		/// <summary>
		/// RahmenvertragstextRTF (readonly).
		/// </summary>
		/// <value>RahmenvertragstextRTF.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string RahmenvertragstextRTFValue
		{
			get
			{
				return this.GetString(RahmenvertragstextRTFFieldID);
			}
		}

		/// <summary>
		/// Dimensionstext.
		/// </summary>
		/// <value>Dimensionstext.</value>
		public string Dimensionstext
		{
			get
			{
				return this.GetNullableString(DimensionstextFieldID);
			}
			set
			{
				this[DimensionstextFieldID] = value;
			}
		}

		/// <summary>
		/// Dimensionstext (readonly).
		/// </summary>
		/// <value>Dimensionstext.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string DimensionstextValue
		{
			get
			{
				return this.GetString(DimensionstextFieldID);
			}
		}

		/// <summary>
		/// DimensionstextHTML.
		/// </summary>
		/// <value>DimensionstextHTML.</value>
		public string DimensionstextHTML
		{
			get
			{
				return this.GetNullableString(DimensionstextHTMLFieldID);
			}
			set
			{
				this[DimensionstextHTMLFieldID] = value;
			}
		}

		/// <summary>
		/// DimensionstextHTML (readonly).
		/// </summary>
		/// <value>DimensionstextHTML.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string DimensionstextHTMLValue
		{
			get
			{
				return this.GetString(DimensionstextHTMLFieldID);
			}
		}

		/// <summary>
		/// DimensionstextRTF.
		/// </summary>
		/// <value>DimensionstextRTF.</value>
		public string DimensionstextRTF
		{
			get
			{
				return this.GetNullableString(DimensionstextRTFFieldID);
			}
			set
			{
				this[DimensionstextRTFFieldID] = value;
			}
		}

		/// <summary>
		/// DimensionstextRTF (readonly).
		/// </summary>
		/// <value>DimensionstextRTF.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string DimensionstextRTFValue
		{
			get
			{
				return this.GetString(DimensionstextRTFFieldID);
			}
		}

		/// <summary>
		/// Langtext.
		/// </summary>
		/// <value>Langtext.</value>
		public string Langtext
		{
			get
			{
				return this.GetNullableString(LangtextFieldID);
			}
			set
			{
				this[LangtextFieldID] = value;
			}
		}

		/// <summary>
		/// Langtext (readonly).
		/// </summary>
		/// <value>Langtext.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string LangtextValue
		{
			get
			{
				return this.GetString(LangtextFieldID);
			}
		}

		/// <summary>
		/// LangtextHTML.
		/// </summary>
		/// <value>LangtextHTML.</value>
		public string LangtextHTML
		{
			get
			{
				return this.GetNullableString(LangtextHTMLFieldID);
			}
			set
			{
				this[LangtextHTMLFieldID] = value;
			}
		}

		/// <summary>
		/// LangtextHTML (readonly).
		/// </summary>
		/// <value>LangtextHTML.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string LangtextHTMLValue
		{
			get
			{
				return this.GetString(LangtextHTMLFieldID);
			}
		}

		/// <summary>
		/// LangtextRTF.
		/// </summary>
		/// <value>LangtextRTF.</value>
		public string LangtextRTF
		{
			get
			{
				return this.GetNullableString(LangtextRTFFieldID);
			}
			set
			{
				this[LangtextRTFFieldID] = value;
			}
		}

		/// <summary>
		/// LangtextRTF (readonly).
		/// </summary>
		/// <value>LangtextRTF.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string LangtextRTFValue
		{
			get
			{
				return this.GetString(LangtextRTFFieldID);
			}
		}

		/// <summary>
		/// Werkschluessel.
		/// </summary>
		/// <value>Werkschluessel.</value>
		public string Werkschluessel
		{
			get
			{
				return this.GetNullableString(WerkschluesselFieldID);
			}
			set
			{
				this[WerkschluesselFieldID] = value;
			}
		}

		/// <summary>
		/// Werkschluessel (readonly).
		/// </summary>
		/// <value>Werkschluessel.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string WerkschluesselValue
		{
			get
			{
				return this.GetString(WerkschluesselFieldID);
			}
		}

		/// <summary>
		/// Abladestelle.
		/// </summary>
		/// <value>Abladestelle.</value>
		public string Abladestelle
		{
			get
			{
				return this.GetNullableString(AbladestelleFieldID);
			}
			set
			{
				this[AbladestelleFieldID] = value;
			}
		}

		/// <summary>
		/// Abladestelle (readonly).
		/// </summary>
		/// <value>Abladestelle.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string AbladestelleValue
		{
			get
			{
				return this.GetString(AbladestelleFieldID);
			}
		}

		/// <summary>
		/// VorschauzeitWochen.
		/// </summary>
		/// <value>VorschauzeitWochen.</value>
		public int VorschauzeitWochen
		{
			get
			{
				return this.GetInt32(VorschauzeitWochenFieldID);
			}
			set
			{
				this[VorschauzeitWochenFieldID] = value;
			}
		}

		/// <summary>
		/// ProtokollschwelleProzent.
		/// </summary>
		/// <value>ProtokollschwelleProzent.</value>
		public decimal ProtokollschwelleProzent
		{
			get
			{
				return this.GetDecimal(ProtokollschwelleProzentFieldID);
			}
			set
			{
				this[ProtokollschwelleProzentFieldID] = value;
			}
		}

		/// <summary>
		/// NullstellungDatum.
		/// </summary>
		/// <value>NullstellungDatum.</value>
		public DateTime? NullstellungDatum
		{
			get
			{
				return this.GetNullableDateTime(NullstellungDatumFieldID);
			}
			set
			{
				this[NullstellungDatumFieldID] = value;
			}
		}

		/// <summary>
		/// NullstellungDatum (readonly).
		/// </summary>
		/// <value>NullstellungDatum.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime NullstellungDatumValue
		{
			get
			{
				return this.GetDateTime(NullstellungDatumFieldID);
			}
		}

		/// <summary>
		/// Vortragsmenge.
		/// </summary>
		/// <value>Vortragsmenge.</value>
		public decimal Vortragsmenge
		{
			get
			{
				return this.GetDecimal(VortragsmengeFieldID);
			}
			set
			{
				this[VortragsmengeFieldID] = value;
			}
		}

		/// <summary>
		/// DFUErstellung.
		/// </summary>
		/// <value>DFUErstellung.</value>
		public int DFUErstellung
		{
			get
			{
				return this.GetInt32(DFUErstellungFieldID);
			}
			set
			{
				this[DFUErstellungFieldID] = value;
			}
		}

		/// <summary>
		/// Anlieferintervall.
		/// </summary>
		/// <value>Anlieferintervall.</value>
		public int Anlieferintervall
		{
			get
			{
				return this.GetInt32(AnlieferintervallFieldID);
			}
			set
			{
				this[AnlieferintervallFieldID] = value;
			}
		}

		/// <summary>
		/// Abruftag.
		/// </summary>
		/// <value>Abruftag.</value>
		public int Abruftag
		{
			get
			{
				return this.GetInt32(AbruftagFieldID);
			}
			set
			{
				this[AbruftagFieldID] = value;
			}
		}

		/// <summary>
		/// StapelId.
		/// </summary>
		/// <value>StapelId.</value>
		public int StapelId
		{
			get
			{
				return this.GetInt32(StapelIdFieldID);
			}
			set
			{
				this[StapelIdFieldID] = value;
			}
		}

		/// <summary>
		/// Fertigungsfreigabe.
		/// </summary>
		/// <value>Fertigungsfreigabe.</value>
		public int Fertigungsfreigabe
		{
			get
			{
				return this.GetInt32(FertigungsfreigabeFieldID);
			}
			set
			{
				this[FertigungsfreigabeFieldID] = value;
			}
		}

		/// <summary>
		/// Materialfreigabe.
		/// </summary>
		/// <value>Materialfreigabe.</value>
		public int Materialfreigabe
		{
			get
			{
				return this.GetInt32(MaterialfreigabeFieldID);
			}
			set
			{
				this[MaterialfreigabeFieldID] = value;
			}
		}

		/// <summary>
		/// Verwendungsschluessel.
		/// </summary>
		/// <value>Verwendungsschluessel.</value>
		public string Verwendungsschluessel
		{
			get
			{
				// This is the only text column here read with GetString instead of
				// GetNullableString, and it has no separate Value property.
				return this.GetString(VerwendungsschluesselFieldID);
			}
			set
			{
				this[VerwendungsschluesselFieldID] = value;
			}
		}

		/// <summary>
		/// Kontierungssschluessel.
		/// </summary>
		/// <value>Kontierungssschluessel.</value>
		public string Kontierungssschluessel
		{
			get
			{
				return this.GetNullableString(KontierungssschluesselFieldID);
			}
			set
			{
				this[KontierungssschluesselFieldID] = value;
			}
		}

		/// <summary>
		/// Kontierungssschluessel (readonly).
		/// </summary>
		/// <value>Kontierungssschluessel.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string KontierungssschluesselValue
		{
			get
			{
				return this.GetString(KontierungssschluesselFieldID);
			}
		}

		/// <summary>
		/// BelIdLetzterEingang.
		/// </summary>
		/// <value>BelIdLetzterEingang.</value>
		public int BelIdLetzterEingang
		{
			get
			{
				return this.GetInt32(BelIdLetzterEingangFieldID);
			}
			set
			{
				this[BelIdLetzterEingangFieldID] = value;
			}
		}

		/// <summary>
		/// LetzterEingangErfassung.
		/// </summary>
		/// <value>LetzterEingangErfassung.</value>
		public DateTime? LetzterEingangErfassung
		{
			get
			{
				return this.GetNullableDateTime(LetzterEingangErfassungFieldID);
			}
			set
			{
				this[LetzterEingangErfassungFieldID] = value;
			}
		}

		/// <summary>
		/// LetzterEingangErfassung (readonly).
		/// </summary>
		/// <value>LetzterEingangErfassung.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime LetzterEingangErfassungValue
		{
			get
			{
				return this.GetDateTime(LetzterEingangErfassungFieldID);
			}
		}

		/// <summary>
		/// MengeLetzterEingang.
		/// </summary>
		/// <value>MengeLetzterEingang.</value>
		public decimal MengeLetzterEingang
		{
			get
			{
				return this.GetDecimal(MengeLetzterEingangFieldID);
			}
			set
			{
				this[MengeLetzterEingangFieldID] = value;
			}
		}

		/// <summary>
		/// ZeichenKunde.
		/// </summary>
		/// <value>ZeichenKunde.</value>
		public string ZeichenKunde
		{
			get
			{
				return this.GetNullableString(ZeichenKundeFieldID);
			}
			set
			{
				this[ZeichenKundeFieldID] = value;
			}
		}

		/// <summary>
		/// ZeichenKunde (readonly).
		/// </summary>
		/// <value>ZeichenKunde.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ZeichenKundeValue
		{
			get
			{
				return this.GetString(ZeichenKundeFieldID);
			}
		}

		/// <summary>
		/// Eingangsfortschrittszahl.
		/// </summary>
		/// <value>Eingangsfortschrittszahl.</value>
		public decimal Eingangsfortschrittszahl
		{
			get
			{
				return this.GetDecimal(EingangsfortschrittszahlFieldID);
			}
			set
			{
				this[EingangsfortschrittszahlFieldID] = value;
			}
		}

		/// <summary>
		/// BelIdAbrufAlt.
		/// </summary>
		/// <value>BelIdAbrufAlt.</value>
		public int BelIdAbrufAlt
		{
			get
			{
				return this.GetInt32(BelIdAbrufAltFieldID);
			}
			set
			{
				this[BelIdAbrufAltFieldID] = value;
			}
		}

		/// <summary>
		/// Timestamp (readonly).
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				// The Timestamp column is read as raw bytes and hidden from binding and the
				// designer. It is written back like any other column, with no conversion.
				return this.GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		/// <summary>
		/// returns the type of the entity.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				// This reports the concrete type, so code working through EntityItem can tell
				// which entity it holds.
				return typeof(RahmenvertragItem);
			}
		}
		#endregion // Properties

		#region Static Methods

		/// <summary>
		/// Create a new RahmenvertragItem instance
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to use.</param>
		/// <param name="id">The initial value for the Id field.</param>
		/// <param name="mandant">The initial value for the Mandant field.</param>
		public static RahmenvertragItem Create(IEntityAdapter adapter, int id, short mandant)
		{
			// The adapter is attached here so that later fetch, save or delete calls on this item
			// go through it.
			return new RahmenvertragItem(id, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Create a new RahmenvertragItem instance
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to use.</param>
		/// <param name="id">The value for the Id key field.</param>
		/// <param name="mandant">The value for the Mandant key field.</param>
		public static RahmenvertragItem Fetch(IEntityAdapter adapter, int id, short mandant)
		{
			// This overload leaves uncommitted snapshot off, so only committed data is read.
			return Fetch(adapter, id, mandant, false);
		}

		/// <summary>
		/// Create a new RahmenvertragItem instance
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to use.</param>
		/// <param name="id">The value for the Id key field.</param>
		/// <param name="mandant">The value for the Mandant key field.</param>
		/// <param name="uncommittedSnapshot">Read data not committed by other transactions.</param>
		public static RahmenvertragItem Fetch(IEntityAdapter adapter, int id, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			// When this is true, the read may return data that other transactions have not yet
			// committed.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Id and Mandant together form the key, so both go into the clause; leaving out
			// Mandant would not limit the match to one mandant.
			parameters.AddClauseParameter(IdFieldID, id);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Create a new RahmenvertragItem instance
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to use.</param>
		/// <param name="parameters">The query parameters to use.</param>
		public static RahmenvertragItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Whatever the adapter returns is passed back as is; this method adds no null check or
			// error handling of its own.
			return adapter.Fetch<RahmenvertragItem>(parameters);
		}

		/// <summary>
		/// Delete a RahmenvertragItem instance
		/// </summary> 
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to use.</param>
		/// <param name="id">The value for the Id key field.</param>
		/// <param name="mandant">The value for the Mandant key field.</param>
		public static bool Delete(IEntityAdapter adapter, int id, short mandant)
		{
			// A bare instance built from the key stands in for the row, so no fetch is needed
			// before the delete.
			RahmenvertragItem item = new RahmenvertragItem(id, mandant);
			// Only the key is set on this instance, so Delete needs just Id and Mandant to find
			// the row. A failed delete comes back as false from IsSucceeded, not as an exception
			// from this method.
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion // Static Methods

		/// <summary>
		/// See <see cref="EntityItem"/>.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
