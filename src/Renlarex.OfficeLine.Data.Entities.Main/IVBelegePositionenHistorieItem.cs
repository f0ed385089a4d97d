namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	using System.Data;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;

	#region Class IVBelegePositionenHistorieItem

	/// <summary>
	/// Represents a data item for the 'IVBelegePositionenHistorie' business entity.
	/// </summary>
	[Serializable()]
	public class IVBelegePositionenHistorieItem : EntityItem
	{
		#region Field-ID constants
		/// <summary>
		/// Identifies the identifier of the 'ZaehllisteID' field.
		/// </summary>
		public const string ZaehllisteIDFieldID = "ZaehllisteID";
		/// <summary>
		/// Identifies the identifier of the 'Position' field.
		/// </summary>
		public const string PositionFieldID = "Position";
		/// <summary>
		/// Identifies the identifier of the 'Mandant' field.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// Identifies the identifier of the 'Artikelnummer' field.
		/// </summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";
		/// <summary>
		/// Identifies the identifier of the 'AuspraegungID' field.
		/// </summary>
		public const string AuspraegungIDFieldID = "AuspraegungID";
		/// <summary>
		/// Identifies the identifier of the 'Matchcode' field.
		/// </summary>
		public const string MatchcodeFieldID = "Matchcode";
		/// <summary>
		/// Identifies the identifier of the 'Istbestand' field.
		/// </summary>
		public const string IstbestandFieldID = "Istbestand";
		/// <summary>
		/// Identifies the identifier of the 'Buchbestand' field.
		/// </summary>
		public const string BuchbestandFieldID = "Buchbestand";
		/// <summary>
		/// Identifies the identifier of the 'Differenz' field.
		/// </summary>
		public const string DifferenzFieldID = "Differenz";
		/// <summary>
		/// Identifies the identifier of the 'Lagermengeneinheit' field.
		/// </summary>
		public const string LagermengeneinheitFieldID = "Lagermengeneinheit";
		/// <summary>
		/// Identifies the identifier of the 'LetzterEK' field.
		/// </summary>
		public const string LetzterEKFieldID = "LetzterEK";
		/// <summary>
		/// Identifies the identifier of the 'MittlererEK' field.
		/// </summary>
		public const string MittlererEKFieldID = "MittlererEK";
		/// <summary>
		/// Identifies the identifier of the 'KalkulatorischerEK' field.
		/// </summary>
		public const string KalkulatorischerEKFieldID = "KalkulatorischerEK";
		/// <summary>
		/// Identifies the identifier of the 'Artikelgruppe' field.
		/// </summary>
		public const string ArtikelgruppeFieldID = "Artikelgruppe";
		/// <summary>
		/// Identifies the identifier of the 'Hauptartikelgruppe' field.
		/// </summary>
		public const string HauptartikelgruppeFieldID = "Hauptartikelgruppe";
		/// <summary>
		/// Identifies the identifier of the 'Vaterartikelgruppe' field.
		/// </summary>
		public const string VaterartikelgruppeFieldID = "Vaterartikelgruppe";
		/// <summary>
		/// Identifies the identifier of the 'EANNummer' field.
		/// </summary>
		public const string EANNummerFieldID = "EANNummer";
		/// <summary>
		/// Identifies the identifier of the 'PlatzID' field.
		/// </summary>
		public const string PlatzIDFieldID = "PlatzID";
		/// <summary>
		/// Identifies the identifier of the 'Platzbezeichnung' field.
		/// </summary>
		public const string PlatzbezeichnungFieldID = "Platzbezeichnung";
		/// <summary>
		/// Identifies the identifier of the 'Lagerkennung' field.
		/// </summary>
		public const string LagerkennungFieldID = "Lagerkennung";
		/// <summary>
		/// Identifies the identifier of the 'Dimension1' field.
		/// </summary>
		public const string Dimension1FieldID = "Dimension1";
		/// <summary>
		/// Identifies the identifier of the 'Dimension2' field.
		/// </summary>
		public const string Dimension2FieldID = "Dimension2";
		/// <summary>
		/// Identifies the identifier of the 'Dimension3' field.
		/// </summary>
		public const string Dimension3FieldID = "Dimension3";
		/// <summary>
		/// Identifies the identifier of the 'Bewertungssatz' field.
		/// </summary>
		public const string BewertungssatzFieldID = "Bewertungssatz";
		/// <summary>
		/// Identifies the identifier of the 'BewertungGeaendert' field.
		/// </summary>
		public const string BewertungGeaendertFieldID = "BewertungGeaendert";
		/// <summary>
		/// Identifies the identifier of the 'Ladenhueter' field.
		/// </summary>
		public const string LadenhueterFieldID = "Ladenhueter";
		/// <summary>
		/// Identifies the identifier of the 'Chargenpflichtig' field.
		/// </summary>
		public const string ChargenpflichtigFieldID = "Chargenpflichtig";
		/// <summary>
		/// Identifies the identifier of the 'Seriennrpflichtig' field.
		/// </summary>
		public const string SeriennrpflichtigFieldID = "Seriennrpflichtig";
		/// <summary>
		/// Identifies the identifier of the 'Sperrstatus' field.
		/// </summary>
		public const string SperrstatusFieldID = "Sperrstatus";
		/// <summary>
		/// Identifies the identifier of the 'InventurmethodePos' field.
		/// </summary>
		public const string InventurmethodePosFieldID = "InventurmethodePos";
		/// <summary>
		/// Identifies the identifier of the 'Basismengeneinheit' field.
		/// </summary>
		public const string BasismengeneinheitFieldID = "Basismengeneinheit";
		/// <summary>
		/// Identifies the identifier of the 'UmrechnungsFaktorLME' field.
		/// </summary>
		public const string UmrechnungsFaktorLMEFieldID = "UmrechnungsFaktorLME";
		/// <summary>
		/// Identifies the identifier of the 'Variantenbezeichnung' field.
		/// </summary>
		public const string VariantenbezeichnungFieldID = "Variantenbezeichnung";
		/// <summary>
		/// Identifies the identifier of the 'Entnahmeverfahren' field.
		/// </summary>
		public const string EntnahmeverfahrenFieldID = "Entnahmeverfahren";
		/// <summary>
		/// Identifies the identifier of the 'Timestamp' field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion  // Field-ID constants

		#region Constructors
		/// <summary>
		/// Initializes a new instance of the <see cref="IVBelegePositionenHistorieItem"/> class.
		/// </summary>
		public IVBelegePositionenHistorieItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="IVBelegePositionenHistorieItem"/> class.
		/// </summary>
		/// <param name="mandant">Mandant</param>
		/// <param name="zaehllisteID">ZaehllisteID</param>
		/// <param name="position">Position</param>
		public IVBelegePositionenHistorieItem(short mandant, int zaehllisteID, int position)
		{
			// These three values are the key of a history row; order in the constructor is company
			// first, unlike the batch item.
			this.Mandant = mandant;
			this.ZaehllisteID = zaehllisteID;
			this.Position = position;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="IVBelegePositionenHistorieItem"/> class.
		/// </summary>
		/// <param name="source">A <see cref="IVBelegePositionenHistorieItem"/> instance that is used as source.</param>
		public IVBelegePositionenHistorieItem(IVBelegePositionenHistorieItem source)
		{
			// Copies the field values of source into this new instance through the base class
			// Clone.
			this.Clone(source);
		}
		#endregion  // Constructors

		#region Properties
		/// <summary>
		/// Provides access to the 'ZaehllisteID' field.
		/// </summary>
		public int ZaehllisteID
		{
			get { return this.GetInt32(ZaehllisteIDFieldID); }
			set { this[ZaehllisteIDFieldID] = value; }
		}

		/// <summary>
		/// Provides access to the 'Position' field.
		/// </summary>
		public int Position
		{
			get { return this.GetInt32(PositionFieldID); }
			set { this[PositionFieldID] = value; }
		}

		/// <summary>
		/// Provides access to the 'Mandant' field.
		/// </summary>
		public short Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Provides access to the 'Artikelnummer' field.
		/// </summary>
		public string Artikelnummer
		{
			// Returns null when no article number is stored; ArtikelnummerValue is the
			// binding-only variant.
			get { return this.GetNullableString(ArtikelnummerFieldID); }
			set { this[ArtikelnummerFieldID] = value; }
		}

		/// <summary>
		/// Provides data binding access to the 'Artikelnummer' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ArtikelnummerValue
		{
			get { return this.GetString(ArtikelnummerFieldID); }
		}

		/// <summary>
		/// Provides access to the 'AuspraegungID' field.
		/// </summary>
		public int? AuspraegungID
		{
			// Null means the line has no variant; AuspraegungIDValue returns a plain int instead.
			get { return this.GetNullableInt32(AuspraegungIDFieldID); }
			set { this[AuspraegungIDFieldID] = value; }
		}

		/// <summary>
		/// Provides data binding access to the 'AuspraegungID' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int AuspraegungIDValue
		{
			get { return this.GetInt32(AuspraegungIDFieldID); }
		}

		/// <summary>
		/// Provides access to the 'Matchcode' field.
		/// </summary>
		public string Matchcode
		{
			get { return this.GetNullableString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
		}

		/// <summary>
		/// Provides data binding access to the 'Matchcode' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string MatchcodeValue
		{
			get { return this.GetString(MatchcodeFieldID); }
		}

		/// <summary>
		/// Provides access to the 'Istbestand' field.
		/// </summary>
		public decimal? Istbestand
		{
			// Istbestand, Buchbestand and Differenz are stored independently; nothing in this
			// class computes Differenz from the other two.
			get { return this.GetNullableDecimal(IstbestandFieldID); }
			set { this[IstbestandFieldID] = value; }
		}

		/// <summary>
		/// Provides data binding access to the 'Istbestand' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal IstbestandValue
		{
			get { return this.GetDecimal(IstbestandFieldID); }
		}

		/// <summary>
		/// Provides access to the 'Buchbestand' field.
		/// </summary>
		public decimal? Buchbestand
		{
			get { return this.GetNullableDecimal(BuchbestandFieldID); }
			set { this[BuchbestandFieldID] = value; }
		}

		/// <summary>
		/// Provides data binding access to the 'Buchbestand' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BuchbestandValue
		{
			get { return this.GetDecimal(BuchbestandFieldID); }
		}

		/// <summary>
		/// Provides access to the 'Differenz' field.
		/// </summary>
		public decimal? Differenz
		{
			get { return this.GetNullableDecimal(DifferenzFieldID); }
			set { this[DifferenzFieldID] = value; }
		}

		/// <summary>
		/// Provides data binding access to the 'Differenz' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal DifferenzValue
		{
			get { return this.GetDecimal(DifferenzFieldID); }
		}

		/// <summary>
		/// Provides access to the 'Lagermengeneinheit' field.
		/// </summary>
		public string Lagermengeneinheit
		{
			get { return this.GetNullableString(LagermengeneinheitFieldID); }
			set { this[LagermengeneinheitFieldID] = value; }
		}

		/// <summary>
		/// Provides data binding access to the 'Lagermengeneinheit' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string LagermengeneinheitValue
		{
			get { return this.GetString(LagermengeneinheitFieldID); }
		}

		/// <summary>
		/// Provides access to the 'LetzterEK' field.
		/// </summary>
		public decimal? LetzterEK
		{
			get { return this.GetNullableDecimal(LetzterEKFieldID); }
			set { this[LetzterEKFieldID] = value; }
		}

		/// <summary>
		/// Provides data binding access to the 'LetzterEK' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal LetzterEKValue
		{
			get { return this.GetDecimal(LetzterEKFieldID); }
		}

		/// <summary>
		/// Provides access to the 'MittlererEK' field.
		/// </summary>
		public decimal? MittlererEK
		{
			get { return this.GetNullableDecimal(MittlererEKFieldID); }
			set { this[MittlererEKFieldID] = value; }
		}

		/// <summary>
		/// Provides data binding access to the 'MittlererEK' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MittlererEKValue
		{
			get { return this.GetDecimal(MittlererEKFieldID); }
		}

		/// <summary>
		/// Provides access to the 'KalkulatorischerEK' field.
		/// </summary>
		public decimal? KalkulatorischerEK
		{
			get { return this.GetNullableDecimal(KalkulatorischerEKFieldID); }
			set { this[KalkulatorischerEKFieldID] = value; }
		}

		/// <summary>
		/// Provides data binding access to the 'KalkulatorischerEK' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal KalkulatorischerEKValue
		{
			get { return this.GetDecimal(KalkulatorischerEKFieldID); }
		}

		/// <summary>
		/// Provides access to the 'Artikelgruppe' field.
		/// </summary>
		public string Artikelgruppe
		{
			get { return this.GetNullableString(ArtikelgruppeFieldID); }
			set { this[ArtikelgruppeFieldID] = value; }
		}

		/// <summary>
		/// Provides data binding access to the 'Artikelgruppe' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ArtikelgruppeValue
		{
			get { return this.GetString(ArtikelgruppeFieldID); }
		}

		/// <summary>
		/// Provides access to the 'Hauptartikelgruppe' field.
		/// </summary>
		public string Hauptartikelgruppe
		{
			get { return this.GetNullableString(HauptartikelgruppeFieldID); }
			set { this[HauptartikelgruppeFieldID] = value; }
		}

		/// <summary>
		/// Provides data binding access to the 'Hauptartikelgruppe' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string HauptartikelgruppeValue
		{
			get { return this.GetString(HauptartikelgruppeFieldID); }
		}

		/// <summary>
		/// Provides access to the 'Vaterartikelgruppe' field.
		/// </summary>
		public string Vaterartikelgruppe
		{
			get { return this.GetNullableString(VaterartikelgruppeFieldID); }
			set { this[VaterartikelgruppeFieldID] = value; }
		}

		/// <summary>
		/// Provides data binding access to the 'Vaterartikelgruppe' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string VaterartikelgruppeValue
		{
			get { return this.GetString(VaterartikelgruppeFieldID); }
		}

		/// <summary>
		/// Provides access to the 'EANNummer' field.
		/// </summary>
		public string EANNummer
		{
			get { return this.GetNullableString(EANNummerFieldID); }
			set { this[EANNummerFieldID] = value; }
		}

		/// <summary>
		/// Provides data binding access to the 'EANNummer' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string EANNummerValue
		{
			get { return this.GetString(EANNummerFieldID); }
		}

		/// <summary>
		/// Provides access to the 'PlatzID' field.
		/// </summary>
		public int PlatzID
		{
			// Not nullable like most other history fields, so the getter always returns an int.
			get { return this.GetInt32(PlatzIDFieldID); }
			set { this[PlatzIDFieldID] = value; }
		}

		/// <summary>
		/// Provides access to the 'Platzbezeichnung' field.
		/// </summary>
		public string Platzbezeichnung
		{
			get { return this.GetNullableString(PlatzbezeichnungFieldID); }
			set { this[PlatzbezeichnungFieldID] = value; }
		}

		/// <summary>
		/// Provides data binding access to the 'Platzbezeichnung' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string PlatzbezeichnungValue
		{
			get { return this.GetString(PlatzbezeichnungFieldID); }
		}

		/// <summary>
		/// Provides access to the 'Lagerkennung' field.
		/// </summary>
		public string Lagerkennung
		{
			get { return this.GetNullableString(LagerkennungFieldID); }
			set { this[LagerkennungFieldID] = value; }
		}

		/// <summary>
		/// Provides data binding access to the 'Lagerkennung' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string LagerkennungValue
		{
			get { return this.GetString(LagerkennungFieldID); }
		}

		/// <summary>
		/// Provides access to the 'Dimension1' field.
		/// </summary>
		public int? Dimension1
		{
			get { return this.GetNullableInt32(Dimension1FieldID); }
			set { this[Dimension1FieldID] = value; }
		}

		/// <summary>
		/// Provides data binding access to the 'Dimension1' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int Dimension1Value
		{
			get { return this.GetInt32(Dimension1FieldID); }
		}

		/// <summary>
		/// Provides access to the 'Dimension2' field.
		/// </summary>
		public int? Dimension2
		{
			get { return this.GetNullableInt32(Dimension2FieldID); }
			set { this[Dimension2FieldID] = value; }
		}

		/// <summary>
		/// Provides data binding access to the 'Dimension2' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int Dimension2Value
		{
			get { return this.GetInt32(Dimension2FieldID); }
		}

		/// <summary>
		/// Provides access to the 'Dimension3' field.
		/// </summary>
		public int? Dimension3
		{
			get { return this.GetNullableInt32(Dimension3FieldID); }
			set { this[Dimension3FieldID] = value; }
		}

		/// <summary>
		/// Provides data binding access to the 'Dimension3' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int Dimension3Value
		{
			get { return this.GetInt32(Dimension3FieldID); }
		}

		/// <summary>
		/// Provides access to the 'Bewertungssatz' field.
		/// </summary>
		public decimal? Bewertungssatz
		{
			get { return this.GetNullableDecimal(BewertungssatzFieldID); }
			set { this[BewertungssatzFieldID] = value; }
		}

		/// <summary>
		/// Provides data binding access to the 'Bewertungssatz' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BewertungssatzValue
		{
			get { return this.GetDecimal(BewertungssatzFieldID); }
		}

		/// <summary>
		/// Provides access to the 'BewertungGeaendert' field.
		/// </summary>
		public bool BewertungGeaendert
		{
			// The flag is stored as a short; Convert.ToBoolean treats any non-zero value as true,
			// so both -1 and 1 read as true.
			get { return Convert.ToBoolean(this.GetInt16(BewertungGeaendertFieldID)); }
			set
			{
				// Writes -1 for true and 0 for false; keep that pair, since other readers of the
				// column may compare with -1.
				if (value)
					this[BewertungGeaendertFieldID] = (short)-1;
				else
					this[BewertungGeaendertFieldID] = (short)0;
			}
		}

		/// <summary>
		/// Provides access to the 'Ladenhueter' field.
		/// </summary>
		public bool Ladenhueter
		{
			// Same short-based flag encoding as BewertungGeaendert: non-zero reads true, -1 is
			// written for true.
			get { return Convert.ToBoolean(this.GetInt16(LadenhueterFieldID)); }
			set
			{
				if (value)
					this[LadenhueterFieldID] = (short)-1;
				else
					this[LadenhueterFieldID] = (short)0;
			}
		}

		/// <summary>
		/// Provides access to the 'Chargenpflichtig' field.
		/// </summary>
		public bool Chargenpflichtig
		{
			// Same short-based flag encoding: non-zero reads true, -1 is written for true and 0
			// for false.
			get { return Convert.ToBoolean(this.GetInt16(ChargenpflichtigFieldID)); }
			set
			{
				if (value)
					this[ChargenpflichtigFieldID] = (short)-1;
				else
					this[ChargenpflichtigFieldID] = (short)0;
			}
		}

		/// <summary>
		/// Provides access to the 'Seriennrpflichtig' field.
		/// </summary>
		public bool Seriennrpflichtig
		{
			// Same short-based flag encoding: non-zero reads true, -1 is written for true and 0
			// for false.
			get { return Convert.ToBoolean(this.GetInt16(SeriennrpflichtigFieldID)); }
			set
			{
				if (value)
					this[SeriennrpflichtigFieldID] = (short)-1;
				else
					this[SeriennrpflichtigFieldID] = (short)0;
			}
		}

		/// <summary>
		/// Provides access to the 'Sperrstatus' field.
		/// </summary>
		public short? Sperrstatus
		{
			// Nullable, unlike the four flags above, so a missing value stays distinguishable from
			// zero.
			get { return this.GetNullableInt16(SperrstatusFieldID); }
			set { this[SperrstatusFieldID] = value; }
		}

		/// <summary>
		/// Provides data binding access to the 'Sperrstatus' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short SperrstatusValue
		{
			get { return this.GetInt16(SperrstatusFieldID); }
		}

		/// <summary>
		/// Provides access to the 'InventurmethodePos' field.
		/// </summary>
		public short InventurmethodePos
		{
			// Not nullable, so the getter always returns a short value.
			get { return this.GetInt16(InventurmethodePosFieldID); }
			set { this[InventurmethodePosFieldID] = value; }
		}

		/// <summary>
		/// Provides access to the 'Basismengeneinheit' field.
		/// </summary>
		public string Basismengeneinheit
		{
			get { return this.GetNullableString(BasismengeneinheitFieldID); }
			set { this[BasismengeneinheitFieldID] = value; }
		}

		/// <summary>
		/// Provides data binding access to the 'Basismengeneinheit' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BasismengeneinheitValue
		{
			get { return this.GetString(BasismengeneinheitFieldID); }
		}

		/// <summary>
		/// Provides access to the 'UmrechnungsFaktorLME' field.
		/// </summary>
		public decimal? UmrechnungsFaktorLME
		{
			// Null means no conversion factor has been stored; UmrechnungsFaktorLMEValue returns a
			// plain decimal instead.
			get { return this.GetNullableDecimal(UmrechnungsFaktorLMEFieldID); }
			set { this[UmrechnungsFaktorLMEFieldID] = value; }
		}

		/// <summary>
		/// Provides data binding access to the 'UmrechnungsFaktorLME' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal UmrechnungsFaktorLMEValue
		{
			get { return this.GetDecimal(UmrechnungsFaktorLMEFieldID); }
		}

		/// <summary>
		/// Provides access to the 'Variantenbezeichnung' field.
		/// </summary>
		public string Variantenbezeichnung
		{
			get { return this.GetNullableString(VariantenbezeichnungFieldID); }
			set { this[VariantenbezeichnungFieldID] = value; }
		}

		/// <summary>
		/// Provides data binding access to the 'Variantenbezeichnung' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string VariantenbezeichnungValue
		{
			get { return this.GetString(VariantenbezeichnungFieldID); }
		}

		/// <summary>
		/// Provides access to the 'Entnahmeverfahren' field.
		/// </summary>
		public string Entnahmeverfahren
		{
			get { return this.GetNullableString(EntnahmeverfahrenFieldID); }
			set { this[EntnahmeverfahrenFieldID] = value; }
		}

		/// <summary>
		/// Provides data binding access to the 'Entnahmeverfahren' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string EntnahmeverfahrenValue
		{
			get { return this.GetString(EntnahmeverfahrenFieldID); }
		}

		/// <summary>
		/// Provides access to the 'Timestamp' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Indicates the real business- or master-data type that is represented by this item.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(IVBelegePositionenHistorieItem); }
		}
		#endregion  // Properties

		#region Methods -- Create, Fetch, Delete
		/// <summary>
		/// Creates a new <b>IVBelegePositionenHistorieItem</b> instance that is bound to the specified <b>EntityAdapter</b>.
		/// </summary>
		public static IVBelegePositionenHistorieItem Create(IEntityAdapter adapter, short mandant, int zaehllisteID, int position)
		{
			// The item is only bound to the adapter here; nothing is stored until the caller saves
			// it.
			IVBelegePositionenHistorieItem item = new IVBelegePositionenHistorieItem(mandant, zaehllisteID, position);
			item.Adapter = adapter;
			return item;
		}

		/// <summary>
		/// Fetches an item of this type and with the specified keys from the store.
		/// </summary>
		/// <remarks>
		/// This method creates a new <see cref="IVBelegePositionenHistorieItem"/> instance that is filled with data of an existing
		/// entity in the store.
		/// </remarks>
		public static IVBelegePositionenHistorieItem Fetch(IEntityAdapter adapter, short mandant, int zaehllisteID, int position)
		{
			// Passes false for uncommittedSnapshot, so the plain overload reads without the
			// uncommitted-snapshot option.
			return IVBelegePositionenHistorieItem.Fetch(adapter, mandant, zaehllisteID, position, false);
		}
		/// <summary>
		/// Fetches an item of this type and with the specified keys from the store.
		/// </summary>
		/// <remarks>
		/// This method creates a new <see cref="IVBelegePositionenHistorieItem"/> instance that is filled with data of an existing
		/// entity in the store.
		/// </remarks>
		public static IVBelegePositionenHistorieItem Fetch(IEntityAdapter adapter, short mandant, int zaehllisteID, int position, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(ZaehllisteIDFieldID, zaehllisteID);
			parameters.AddClauseParameter(PositionFieldID, position);
			// Company, list and position together form the full key, so at most one history row is
			// expected.
			return IVBelegePositionenHistorieItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an item of this type and with the specified query parameters from the store.
		/// </summary>
		/// <remarks>
		/// This method creates a new <see cref="IVBelegePositionenHistorieItem"/> instance that is filled with data of an existing
		/// entity in the store.
		/// </remarks>
		public static new IVBelegePositionenHistorieItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<IVBelegePositionenHistorieItem>(parameters);
		}

		/// <summary>
		/// Deletes an item of this type and with the specified keys from the store.
		/// </summary>
		/// <remarks>
		/// This method returns true, if an entity was deleted from the store; otherwise false.
		/// </remarks>
		public static bool Delete(IEntityAdapter adapter, short mandant, int zaehllisteID, int position)
		{
			IVBelegePositionenHistorieItem item = new IVBelegePositionenHistorieItem(mandant, zaehllisteID, position);
			// Returns false instead of throwing when the adapter reports the delete as not
			// succeeded.
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion  // Methods -- Create, Fetch, Delete

		#region Methods
		/// <summary>
		/// Updates data in a constrained field of this item that is set or initialized by a reference 
		/// or inheritance mechanism to the parent entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion  // Methods
	}
	#endregion  // Class IVBelegePositionenHistorieItem
}
