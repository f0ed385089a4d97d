using System;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main {


/// <summary>
/// Summary description for AnlagenItem.
/// </summary>
[Serializable()]
public class AnlagenItem: EntityItem {

	
	#region Fields. Constructors

	/// <summary>
	/// OnConstruct method.
	/// </summary>
	
	public AnlagenItem()
	: base() {
	}
		
	
	/// <summary>
	/// Key constructor for a new record. It calls no base constructor explicitly, so it relies on
	/// the parameterless base constructor. Anlage and Mandant together form the key used by Fetch
	/// and Delete.
	/// </summary>
	public AnlagenItem(
		string anlage,
		short mandant
	) {
		Anlage = anlage;
		Mandant = mandant;
	}
	

	/// <summary>
	/// Clone constructor.
	/// </summary>
	/// <param name="source"></param>
	public AnlagenItem(AnlagenItem source)
	: base() {
		// Copies every field value from source through the base Clone. Child sets cached in the
		// container are only carried over if Clone copies them.
		Clone(source);
	}
	
	#endregion
	#region Fields.Members
	
	
	/// <summary>
	/// Field identifiers double as column names in fetch clauses and as keys for the indexer.
	/// Renaming one changes which column is read, written and queried.
	/// </summary>
	public const string AnlageFieldID = "Anlage";
	
	
	/// <summary>
	/// Anlage
	/// </summary>
	
	public string Anlage {
		get {
			// GetString is used rather than GetNullableString, because the key is always expected
			// to be present.
			return GetString(AnlageFieldID) ;
		}
		set {
			this[AnlageFieldID] = value ;
		}
	}
	
	
	/// <summary>
	/// Gets or sets the MANDANT.
	/// </summary>
	/// <value>The MANDANT.</value>
	public const string MandantFieldID = "Mandant";
	
	
	
	public short Mandant {
		get {
			return GetInt16(MandantFieldID) ;
		}
		set {
			this[MandantFieldID] = value ;
		}
	}
	
	
	/// <summary>
	/// Gets or sets the BEZEICHNUNG.
	/// </summary>
	/// <value>The BEZEICHNUNG.</value>
	public const string BezeichnungFieldID = "Bezeichnung";
	
	
	
	public string Bezeichnung {
		get {
			return GetString(BezeichnungFieldID) ;
		}
		set {
			this[BezeichnungFieldID] = value ;
		}
	}
	
	
	/// <summary>
	/// Gets or sets the ANLAGEGRUPPE.
	/// </summary>
	/// <value>The ANLAGEGRUPPE.</value>
	public const string AnlagegruppeFieldID = "Anlagegruppe";
	
	
	
	public string Anlagegruppe {
		get {
			// The nullable getter returns null for a missing value. The matching ...Value property
			// below returns GetString's non-null form, for data binding that cannot handle null.
			return (string)GetNullableString(AnlagegruppeFieldID) ;
		}
		set {
			this[AnlagegruppeFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public string AnlagegruppeValue {
		get {
			// Binding-only, read-only mirror of Anlagegruppe. Because it has no setter, edits must
			// go through the nullable property.
			return GetString(AnlagegruppeFieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the ANLAGEART.
	/// </summary>
	/// <value>The ANLAGEART.</value>
	public const string AnlageartFieldID = "Anlageart";
	
	
	
	public Int32? Anlageart {
		get {
			// Null means no value is stored. AnlageartValue returns GetInt32's default instead, so
			// 0 there cannot be told apart from an unset value.
			return (Int32?)GetNullableInt32(AnlageartFieldID) ;
		}
		set {
			this[AnlageartFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public Int32 AnlageartValue {
		get {
			return GetInt32(AnlageartFieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the SAMMELKTO.
	/// </summary>
	/// <value>The SAMMELKTO.</value>
	public const string SammelktoFieldID = "Sammelkto";
	
	
	
	public Int16? Sammelkto {
		get {
			return (Int16?)GetNullableInt16(SammelktoFieldID) ;
		}
		set {
			this[SammelktoFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public Int16 SammelktoValue {
		get {
			// Same pattern as the other ...Value properties: a non-nullable read for binding,
			// hidden from designers. The nullable property remains the one to write through.
			return GetInt16(SammelktoFieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the SAMMELKTO1.
	/// </summary>
	/// <value>The SAMMELKTO1.</value>
	public const string Sammelkto1FieldID = "Sammelkto1";
	
	
	
	public Int16? Sammelkto1 {
		get {
			return (Int16?)GetNullableInt16(Sammelkto1FieldID) ;
		}
		set {
			this[Sammelkto1FieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public Int16 Sammelkto1Value {
		get {
			return GetInt16(Sammelkto1FieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the JOURNAL.
	/// </summary>
	/// <value>The JOURNAL.</value>
	public const string JournalFieldID = "Journal";
	
	
	
	public Int16? Journal {
		get {
			return (Int16?)GetNullableInt16(JournalFieldID) ;
		}
		set {
			this[JournalFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public Int16 JournalValue {
		get {
			return GetInt16(JournalFieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the STANDORT.
	/// </summary>
	/// <value>The STANDORT.</value>
	public const string StandortFieldID = "Standort";
	
	
	/// <summary>
	/// Standort der Anlage
	/// </summary>
	
	public string Standort {
		get {
			return (string)GetNullableString(StandortFieldID) ;
		}
		set {
			this[StandortFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public string StandortValue {
		get {
			return GetString(StandortFieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the LIEFERANT.
	/// </summary>
	/// <value>The LIEFERANT.</value>
	public const string LieferantFieldID = "Lieferant";
	
	
	/// <summary>
	/// Nummer des Lieferanten
	/// </summary>
	
	public string Lieferant {
		get {
			return (string)GetNullableString(LieferantFieldID) ;
		}
		set {
			this[LieferantFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public string LieferantValue {
		get {
			return GetString(LieferantFieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the BESTELLNUMMER.
	/// </summary>
	/// <value>The BESTELLNUMMER.</value>
	public const string BestellnummerFieldID = "Bestellnummer";
	
	
	
	public string Bestellnummer {
		get {
			return (string)GetNullableString(BestellnummerFieldID) ;
		}
		set {
			this[BestellnummerFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public string BestellnummerValue {
		get {
			return GetString(BestellnummerFieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the SERIENNUMMER.
	/// </summary>
	/// <value>The SERIENNUMMER.</value>
	public const string SeriennummerFieldID = "Seriennummer";
	
	
	
	public string Seriennummer {
		get {
			return (string)GetNullableString(SeriennummerFieldID) ;
		}
		set {
			this[SeriennummerFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public string SeriennummerValue {
		get {
			return GetString(SeriennummerFieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the BAUJAHR.
	/// </summary>
	/// <value>The BAUJAHR.</value>
	public const string BaujahrFieldID = "Baujahr";
	
	
	
	public Int16? Baujahr {
		get {
			return (Int16?)GetNullableInt16(BaujahrFieldID) ;
		}
		set {
			this[BaujahrFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public Int16 BaujahrValue {
		get {
			return GetInt16(BaujahrFieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the GARANTIEZEIT.
	/// </summary>
	/// <value>The GARANTIEZEIT.</value>
	public const string GarantiezeitFieldID = "Garantiezeit";
	
	
	
	public Int16? Garantiezeit {
		get {
			return (Int16?)GetNullableInt16(GarantiezeitFieldID) ;
		}
		set {
			this[GarantiezeitFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public Int16 GarantiezeitValue {
		get {
			return GetInt16(GarantiezeitFieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the VERSICHERUNG.
	/// </summary>
	/// <value>The VERSICHERUNG.</value>
	public const string VersicherungFieldID = "Versicherung";
	
	
	
	public string Versicherung {
		get {
			return (string)GetNullableString(VersicherungFieldID) ;
		}
		set {
			this[VersicherungFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public string VersicherungValue {
		get {
			return GetString(VersicherungFieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the GEFAHRENKLASSE.
	/// </summary>
	/// <value>The GEFAHRENKLASSE.</value>
	public const string GefahrenklasseFieldID = "Gefahrenklasse";
	
	
	
	public string Gefahrenklasse {
		get {
			return (string)GetNullableString(GefahrenklasseFieldID) ;
		}
		set {
			this[GefahrenklasseFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public string GefahrenklasseValue {
		get {
			return GetString(GefahrenklasseFieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the ZUGANGSDATUM.
	/// </summary>
	/// <value>The ZUGANGSDATUM.</value>
	public const string ZugangsdatumFieldID = "Zugangsdatum";
	
	
	
	public DateTime? Zugangsdatum {
		get {
			// Null means the date is not recorded. ZugangsdatumValue returns GetDateTime's default
			// instead, so compare against the nullable property when testing for presence.
			return (DateTime?)GetNullableDateTime(ZugangsdatumFieldID) ;
		}
		set {
			this[ZugangsdatumFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public DateTime ZugangsdatumValue {
		get {
			return GetDateTime(ZugangsdatumFieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the ABGANGSDATUM.
	/// </summary>
	/// <value>The ABGANGSDATUM.</value>
	public const string AbgangsdatumFieldID = "Abgangsdatum";
	
	
	
	public DateTime? Abgangsdatum {
		get {
			// A null leaving date is kept as null here. Only AbgangsdatumValue folds it into
			// GetDateTime's default.
			return (DateTime?)GetNullableDateTime(AbgangsdatumFieldID) ;
		}
		set {
			this[AbgangsdatumFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public DateTime AbgangsdatumValue {
		get {
			return GetDateTime(AbgangsdatumFieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the EINHEITSWERT.
	/// </summary>
	/// <value>The EINHEITSWERT.</value>
	public const string EinheitswertFieldID = "Einheitswert";
	
	
	
	public Decimal? Einheitswert {
		get {
			// Decimal amounts keep null apart from zero here. EinheitswertValue does not make that
			// distinction.
			return (Decimal?)GetNullableDecimal(EinheitswertFieldID) ;
		}
		set {
			this[EinheitswertFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public Decimal EinheitswertValue {
		get {
			return GetDecimal(EinheitswertFieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the ERINNERUNGSWERT.
	/// </summary>
	/// <value>The ERINNERUNGSWERT.</value>
	public const string ErinnerungswertFieldID = "Erinnerungswert";
	
	
	
	public Decimal? Erinnerungswert {
		get {
			return (Decimal?)GetNullableDecimal(ErinnerungswertFieldID) ;
		}
		set {
			this[ErinnerungswertFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public Decimal ErinnerungswertValue {
		get {
			return GetDecimal(ErinnerungswertFieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the ERINNERUNGSWERT1.
	/// </summary>
	/// <value>The ERINNERUNGSWERT1.</value>
	public const string Erinnerungswert1FieldID = "Erinnerungswert1";
	
	
	
	public Decimal? Erinnerungswert1 {
		get {
			return (Decimal?)GetNullableDecimal(Erinnerungswert1FieldID) ;
		}
		set {
			this[Erinnerungswert1FieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public Decimal Erinnerungswert1Value {
		get {
			return GetDecimal(Erinnerungswert1FieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the WIEDERBESCHAFFUNGSWERT.
	/// </summary>
	/// <value>The WIEDERBESCHAFFUNGSWERT.</value>
	public const string WiederbeschaffungswertFieldID = "Wiederbeschaffungswert";
	
	
	
	public Decimal? Wiederbeschaffungswert {
		get {
			return (Decimal?)GetNullableDecimal(WiederbeschaffungswertFieldID) ;
		}
		set {
			this[WiederbeschaffungswertFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public Decimal WiederbeschaffungswertValue {
		get {
			return GetDecimal(WiederbeschaffungswertFieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the INDEXWIEDERBESCHAFFUNG.
	/// </summary>
	/// <value>The INDEXWIEDERBESCHAFFUNG.</value>
	public const string IndexWiederbeschaffungFieldID = "IndexWiederbeschaffung";
	
	
	
	public Int32? IndexWiederbeschaffung {
		get {
			return (Int32?)GetNullableInt32(IndexWiederbeschaffungFieldID) ;
		}
		set {
			this[IndexWiederbeschaffungFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public Int32 IndexWiederbeschaffungValue {
		get {
			return GetInt32(IndexWiederbeschaffungFieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the VERSICHERUNGSWERT.
	/// </summary>
	/// <value>The VERSICHERUNGSWERT.</value>
	public const string VersicherungswertFieldID = "Versicherungswert";
	
	
	
	public Decimal? Versicherungswert {
		get {
			return (Decimal?)GetNullableDecimal(VersicherungswertFieldID) ;
		}
		set {
			this[VersicherungswertFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public Decimal VersicherungswertValue {
		get {
			return GetDecimal(VersicherungswertFieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the INDEXVERSICHERUNG.
	/// </summary>
	/// <value>The INDEXVERSICHERUNG.</value>
	public const string IndexVersicherungFieldID = "IndexVersicherung";
	
	
	
	public Int32? IndexVersicherung {
		get {
			return (Int32?)GetNullableInt32(IndexVersicherungFieldID) ;
		}
		set {
			this[IndexVersicherungFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public Int32 IndexVersicherungValue {
		get {
			return GetInt32(IndexVersicherungFieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the VEREINFACHUNG.
	/// </summary>
	/// <value>The VEREINFACHUNG.</value>
	public const string VereinfachungFieldID = "Vereinfachung";
	
	
	
	public bool Vereinfachung {
		get {
			// The flag is stored as a 16-bit integer. Convert.ToBoolean treats any non-zero value
			// as true, so both -1 and 1 read as true.
			return Convert.ToBoolean(GetInt16(VereinfachungFieldID)) ;
		}
		// True is written as -1 and false as 0, so every flag written here stays within those two
		// values. Other readers of the column may rely on true being -1.
		set {
			if (value)
				this[VereinfachungFieldID] = (short)-1 ;
			else
				this[VereinfachungFieldID] = (short)0 ;
		}
	}
	/// <summary>
	/// Gets or sets the VEREINFACHUNG1.
	/// </summary>
	/// <value>The VEREINFACHUNG1.</value>
	public const string Vereinfachung1FieldID = "Vereinfachung1";
	
	
	
	public bool Vereinfachung1 {
		get {
			return Convert.ToBoolean(GetInt16(Vereinfachung1FieldID)) ;
		}
		set {
			if (value)
				this[Vereinfachung1FieldID] = (short)-1 ;
			else
				this[Vereinfachung1FieldID] = (short)0 ;
		}
	}
	/// <summary>
	/// Gets or sets the BEMESSUNG.
	/// </summary>
	/// <value>The BEMESSUNG.</value>
	public const string BemessungFieldID = "Bemessung";
	
	
	
	public Int16? Bemessung {
		get {
			return (Int16?)GetNullableInt16(BemessungFieldID) ;
		}
		set {
			this[BemessungFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public Int16 BemessungValue {
		get {
			return GetInt16(BemessungFieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the BEMESSUNGPREISINDEX.
	/// </summary>
	/// <value>The BEMESSUNGPREISINDEX.</value>
	public const string BemessungPreisindexFieldID = "BemessungPreisindex";
	
	
	
	public Int16? BemessungPreisindex {
		get {
			return (Int16?)GetNullableInt16(BemessungPreisindexFieldID) ;
		}
		set {
			this[BemessungPreisindexFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public Int16 BemessungPreisindexValue {
		get {
			return GetInt16(BemessungPreisindexFieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the NEGATIVERRESTWERT.
	/// </summary>
	/// <value>The NEGATIVERRESTWERT.</value>
	public const string NegativerRestwertFieldID = "NegativerRestwert";
	
	
	
	public bool NegativerRestwert {
		get {
			// Same -1/0 encoding as Vereinfachung. Read back, any non-zero value counts as true.
			return Convert.ToBoolean(GetInt16(NegativerRestwertFieldID)) ;
		}
		set {
			if (value)
				this[NegativerRestwertFieldID] = (short)-1 ;
			else
				this[NegativerRestwertFieldID] = (short)0 ;
		}
	}
	/// <summary>
	/// Gets or sets the KALKAFAHISTORISCH.
	/// </summary>
	/// <value>The KALKAFAHISTORISCH.</value>
	public const string KalkAfAHistorischFieldID = "KalkAfAHistorisch";
	
	
	
	public Decimal? KalkAfAHistorisch {
		get {
			return (Decimal?)GetNullableDecimal(KalkAfAHistorischFieldID) ;
		}
		set {
			this[KalkAfAHistorischFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public Decimal KalkAfAHistorischValue {
		get {
			return GetDecimal(KalkAfAHistorischFieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the AFAAUSRECHTSNACHFOLGE.
	/// </summary>
	/// <value>The AFAAUSRECHTSNACHFOLGE.</value>
	public const string AfAAusRechtsnachfolgeFieldID = "AfAAusRechtsnachfolge";
	
	
	
	public Decimal? AfAAusRechtsnachfolge {
		get {
			return (Decimal?)GetNullableDecimal(AfAAusRechtsnachfolgeFieldID) ;
		}
		set {
			this[AfAAusRechtsnachfolgeFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public Decimal AfAAusRechtsnachfolgeValue {
		get {
			return GetDecimal(AfAAusRechtsnachfolgeFieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the IFBPROZENT.
	/// </summary>
	/// <value>The IFBPROZENT.</value>
	public const string IFBProzentFieldID = "IFBProzent";
	
	
	
	public Decimal? IFBProzent {
		get {
			return (Decimal?)GetNullableDecimal(IFBProzentFieldID) ;
		}
		set {
			this[IFBProzentFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public Decimal IFBProzentValue {
		get {
			return GetDecimal(IFBProzentFieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the IFBBETRAG.
	/// </summary>
	/// <value>The IFBBETRAG.</value>
	public const string IFBBetragFieldID = "IFBBetrag";
	
	
	
	public Decimal? IFBBetrag {
		get {
			return (Decimal?)GetNullableDecimal(IFBBetragFieldID) ;
		}
		set {
			this[IFBBetragFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public Decimal IFBBetragValue {
		get {
			return GetDecimal(IFBBetragFieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the IFBFRIST.
	/// </summary>
	/// <value>The IFBFRIST.</value>
	public const string IFBFristFieldID = "IFBFrist";
	
	
	
	public Int16? IFBFrist {
		get {
			return (Int16?)GetNullableInt16(IFBFristFieldID) ;
		}
		set {
			this[IFBFristFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public Int16 IFBFristValue {
		get {
			return GetInt16(IFBFristFieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the IFBDOTIEREN.
	/// </summary>
	/// <value>The IFBDOTIEREN.</value>
	public const string IFBDotierenFieldID = "IFBDotieren";
	
	
	
	public bool IFBDotieren {
		get {
			// Same -1/0 flag encoding as Vereinfachung.
			return Convert.ToBoolean(GetInt16(IFBDotierenFieldID)) ;
		}
		set {
			if (value)
				this[IFBDotierenFieldID] = (short)-1 ;
			else
				this[IFBDotierenFieldID] = (short)0 ;
		}
	}
	/// <summary>
	/// Gets or sets the MEMO.
	/// </summary>
	/// <value>The MEMO.</value>
	public const string MemoFieldID = "Memo";
	
	
	
	public string Memo {
		get {
			return (string)GetNullableString(MemoFieldID) ;
		}
		set {
			this[MemoFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public string MemoValue {
		get {
			return GetString(MemoFieldID) ;
		}
	}
	
	/// <summary>
	/// Gets or sets the AKTIV.
	/// </summary>
	/// <value>The AKTIV.</value>
	public const string AktivFieldID = "Aktiv";
	
	
	
	public bool Aktiv {
		get {
			// Same -1/0 flag encoding as Vereinfachung. A missing value reads as GetInt16's
			// default, which Convert.ToBoolean turns into false only if that default is 0.
			return Convert.ToBoolean(GetInt16(AktivFieldID)) ;
		}
		set {
			if (value)
				this[AktivFieldID] = (short)-1 ;
			else
				this[AktivFieldID] = (short)0 ;
		}
	}
	/// <summary>
	/// Gets or sets the TIMESTAMP.
	/// </summary>
	/// <value>The TIMESTAMP.</value>
	public const string TimestampFieldID = "Timestamp";
	
	
	/// <summary>
	/// timestamp
	/// </summary>
	
	[HiddenForDataBinding()]
	[Browsable(false)]
	public byte[] Timestamp {
		get {
			// Row version bytes, passed back when the row is written. It is hidden from binding so
			// it cannot be edited. Overwriting it changes which row version the adapter compares
			// against.
			return GetBytes(TimestampFieldID) ;
		}
		set {
			this[TimestampFieldID] = value ;
		}
	}

	#endregion
	#region Container.built
	
	/// <summary>
	/// Tells the generic adapter which entity type this item maps to.
	/// </summary>
	public override Type EntityType {
		get { return typeof(AnlagenItem); }
	}
	
	#endregion
	#region Children.built
	
	
	
	
	/// <summary>
	/// Gets the AnlagenAfADaten by Anlagen from related AnlagenAfADatenSet, describing the type of relashionship
	/// </summary>
	[TypeContained(typeof(AnlagenAfADatenItem))]
	public AnlagenAfADatenSet RelatedAnlagenAfADaten {
		get {
			// Lazily loads the child set once and caches it in the container under this name.
			// Later reads return the same instance, including unsaved edits, rather than fetching
			// again.
			AnlagenAfADatenSet res = (AnlagenAfADatenSet) Container.GetChild("RelatedAnlagenAfADaten");
			if (res == null) {
				res = GetRelatedAnlagenAfADaten();                                                                                                                                      
				// Parent is set before the set is cached. This lets the set link its items back to
				// this asset, and UpdateConstrainedData copies the key into children.
				res.Parent = this;																															
				Container.AddChild("RelatedAnlagenAfADaten", res);
			}
			return res;
		}
	}
		
	
	/// <summary>
	/// Gets the AnlagenKostenstellen by from related AnlagenKostenstellenSet, describing the type of relashionship
	/// </summary>
	[TypeContained(typeof(AnlagenKostenstellenItem))]
	public AnlagenKostenstellenSet RelatedAnlagenKostenstellen {
		get {
			// Same lazy, cached load as RelatedAnlagenAfADaten, stored under its own child name.
			// The names must stay distinct, or one set would be returned for another.
			AnlagenKostenstellenSet res = (AnlagenKostenstellenSet) Container.GetChild("RelatedAnlagenKostenstellen");
			if (res == null) {
				res = GetRelatedAnlagenKostenstellen();                                                                                                                                      
				res.Parent = this;																															
				Container.AddChild("RelatedAnlagenKostenstellen", res);
			}
			return res;
		}
	}
		
	
	/// <summary>
	/// Gets the AnlagenTermine by from related AnlagenTermineSet, describing the type of relashionship
	/// </summary>
	[TypeContained(typeof(AnlagenTermineItem))]
	public AnlagenTermineSet RelatedAnlagenTermine {
		get {
			// Same lazy, cached load as RelatedAnlagenAfADaten.
			AnlagenTermineSet res = (AnlagenTermineSet) Container.GetChild("RelatedAnlagenTermine");
			if (res == null) {
				res = GetRelatedAnlagenTermine();                                                                                                                                      
				res.Parent = this;																															
				Container.AddChild("RelatedAnlagenTermine", res);
			}
			return res;
		}
	}
		


	#endregion


	#region Fetch methods.built

	/// <summary>
	/// Builds an unsaved item carrying only the key and attaches the adapter. Nothing is read from
	/// or written to storage here.
	/// </summary>
	public static AnlagenItem Create (
		IEntityAdapter adapter
		,string anlage
		,short mandant	) {
	
		AnlagenItem item = new AnlagenItem(anlage
			,mandant);
		item.Adapter = adapter;
		return item;
    }
    
	/// <summary>
	/// Fetches a (single) Anlagen.
	/// </summary>
	public static AnlagenItem Fetch (
		IEntityAdapter adapter
		,string anlage,
		short mandant) {
		
		// Defaults to a committed read.
		return Fetch(adapter, anlage, mandant, false);
	}
	
	/// <summary>
	/// Fetches a (single) Anlagen.
	/// </summary>
	public static AnlagenItem Fetch (
		IEntityAdapter adapter
		, string anlage, 
		short mandant, 
		bool uncommittedSnapshot
		) {
	
		QueryParameterList parameters = new QueryParameterList();
		// When true, the read may use an uncommitted snapshot instead of committed data only.
		parameters.UncommittedSnapshot = uncommittedSnapshot;
		// Both key columns form the clause, so at most one asset of this company is matched.
		parameters.AddClauseParameter (AnlageFieldID, anlage);
		parameters.AddClauseParameter (MandantFieldID, mandant);

	
		return Fetch(adapter, parameters);
	}
	
	public static AnlagenItem Fetch(
		IEntityAdapter adapter
		,QueryParameterList parameters) {
		// The result for a missing row is whatever adapter.Fetch returns. It is not checked here.
		return adapter.Fetch< AnlagenItem >(parameters);
	}
	
	
	/// <summary>
	/// tries to delete a (single) Anlagen.
	/// </summary>
	public static bool Delete(
		IEntityAdapter adapter
		,string anlage
		,short mandant		) {
		
		AnlagenItem item = new AnlagenItem(anlage
			,mandant
 );
		return adapter.TryDelete(item).IsSucceeded;
	}


	
	#endregion
	#region Children.get.built
	
	public AnlagenAfADatenSet GetRelatedAnlagenAfADaten()
	{
		// A new asset has no stored rows yet, so an empty set is returned without a query. Any
		// other state queries by the current Anlage and Mandant.
		if (State == EntityDataState.New)
			return new AnlagenAfADatenSet();
		else
			return AnlagenAfADatenSet.FetchByAnlagen (Adapter, Anlage, Mandant, false);
	}
	

	public AnlagenKostenstellenSet GetRelatedAnlagenKostenstellen()
	{
		// Fetches all rows for this asset and company across every Periode.
		if (State == EntityDataState.New)
			return new AnlagenKostenstellenSet();
		else
			return AnlagenKostenstellenSet.Fetch (Adapter, Anlage, Mandant, false);
	}
	

	public AnlagenTermineSet GetRelatedAnlagenTermine()
	{
		if (State == EntityDataState.New)
			return new AnlagenTermineSet();
		else
			return AnlagenTermineSet.Fetch (Adapter, Anlage, Mandant, false);
	}
	

	
	#endregion

	#region UpdateConstrainedData methods.built
	
	/// <summary>
	/// Called for each child entity so that it carries this asset's key before being saved.
	/// Children of other types are left unchanged.
	/// </summary>
	protected override void UpdateConstrainedData(IEntityItem childEntity)
	{
		// Overwrites the child's Anlage and Mandant with the parent's current values. If the
		// parent key changes, children follow on the next call.
		if (childEntity is AnlagenAfADatenItem) {
			
			((AnlagenAfADatenItem)childEntity).Anlage = Anlage;
			((AnlagenAfADatenItem)childEntity).Mandant = Mandant;
			return;
		}
		if (childEntity is AnlagenKostenstellenItem) {
			
			((AnlagenKostenstellenItem)childEntity).Anlage = Anlage;
			((AnlagenKostenstellenItem)childEntity).Mandant = Mandant;
			return;
		}
		if (childEntity is AnlagenTermineItem) {
			
			((AnlagenTermineItem)childEntity).Anlage = Anlage;
			((AnlagenTermineItem)childEntity).Mandant = Mandant;
			return;
		}
		
	}
		

	#endregion

}
}
