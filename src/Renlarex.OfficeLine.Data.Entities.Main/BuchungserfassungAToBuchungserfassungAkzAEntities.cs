/*
 * Maps booking entry records and their Akz allocation rows onto field-keyed entity objects for the
 * OfficeLine data layer. Each item class keeps its values in the EntityItem base under string
 * field IDs, and its typed properties only convert between that store and .NET types. A record is
 * loaded by turning its key fields into a QueryParameterList and handing that to an
 * IEntityAdapter. It can also be created in memory with its keys and an adapter attached, or
 * deleted by passing a key-only instance to the adapter's TryDelete. BuchungserfassungAkzASet
 * loads the BuchungserfassungAkzAItem rows of one Mandant and can look one up by its full
 * five-part key.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main  {
	using System;
	using System.Data;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;
	/// <summary>
	/// Booking entry identified by the compound key Tan, TanArchiv and Mandant; the key
	/// constructor, Create, the key Fetch overloads and Delete all take exactly this triple, so a
	/// single record is addressed only by all three values together.
	/// </summary>
	[Serializable()]
	public class BuchungserfassungAItem : EntityItem {

		/// <summary>
		/// Each constant names one entry in the base class's value store; the same string is the
		/// indexer key in the property below and the clause name in Fetch, so changing one constant
		/// changes both how the value is read and how it is queried.
		/// </summary>
		public const string TanFieldID = "Tan";
		public const string TanArchivFieldID = "TanArchiv";
		public const string MandantFieldID = "Mandant";
		public const string SitzungFieldID = "Sitzung";
		public const string BenutzerFieldID = "Benutzer";
		public const string StatusFieldID = "Status";
		public const string JournalFieldID = "Journal";
		public const string PeriodeFieldID = "Periode";
		public const string BuchungsdatumFieldID = "Buchungsdatum";
		public const string KtoSollFieldID = "KtoSoll";
		public const string KtoSollTypFieldID = "KtoSollTyp";
		public const string KtoSollSammelktoFieldID = "KtoSollSammelkto";
		public const string KtoHabenFieldID = "KtoHaben";
		public const string KtoHabentypFieldID = "KtoHabentyp";
		public const string KtoHabenSammelktoFieldID = "KtoHabenSammelkto";
		public const string AnlagenbuchungFieldID = "Anlagenbuchung";
		public const string BelegdatumFieldID = "Belegdatum";
		public const string BelegnummerFieldID = "Belegnummer";
		public const string BuchungstextFieldID = "Buchungstext";
		public const string BuchungsmemoFieldID = "Buchungsmemo";
		public const string BuchungsbetragFieldID = "Buchungsbetrag";
		public const string BuchungsbetragNichtSkontierfaehigFieldID = "BuchungsbetragNichtSkontierfaehig";
		public const string BuchungswaehrungFieldID = "Buchungswaehrung";
		public const string EigenwaehrungsbetragFieldID = "Eigenwaehrungsbetrag";
		public const string SteuerartFieldID = "Steuerart";
		public const string SteuercodeFieldID = "Steuercode";
		public const string SteuerberechnungFieldID = "Steuerberechnung";
		public const string SteuersatzFieldID = "Steuersatz";
		public const string SteuerbetragFieldID = "Steuerbetrag";
		public const string BuchungsschluesselFieldID = "Buchungsschluessel";
		public const string AdresseFieldID = "Adresse";
		public const string PeriodikFieldID = "Periodik";
		public const string BelegartFieldID = "Belegart";
		public const string GSSchluesselFieldID = "GSSchluessel";
		public const string GSMemoFieldID = "GSMemo";
		public const string JournalAltFieldID = "JournalAlt";
		public const string EULandFieldID = "EULand";
		public const string EUUStIDFieldID = "EUUStID";
		public const string EUDreiecksgeschaeftFieldID = "EUDreiecksgeschaeft";
		public const string AenderungsdatumFieldID = "Aenderungsdatum";
		public const string AbschlussFieldID = "Abschluss";
		public const string SteuernummerFieldID = "Steuernummer";
		public const string AnDatevExportiertFieldID = "AnDatevExportiert";
		public const string TimestampFieldID = "Timestamp";	
		
		/// <summary>
		/// Leaves every field unset, including the three key fields.
		/// </summary>
		public BuchungserfassungAItem() {
		}

		/// <summary>
		/// Sets only the key triple; all other fields stay unset, which is the shape Delete builds
		/// to address a record.
		/// </summary>
		public BuchungserfassungAItem(int tan, int tanArchiv, short mandant) {
			this.Tan = tan;
			this.TanArchiv = tanArchiv;
			this.Mandant = mandant;
		}
		
		/// <summary>
		/// Clone copies every value from source, and Tan is set to 0 afterwards so the copy keeps
		/// TanArchiv, Mandant and all other values but not the source's Tan; swapping the two lines
		/// would let Clone overwrite the 0 again.
		/// </summary>
		public BuchungserfassungAItem(BuchungserfassungAItem source) {
			this.Clone(source);
			this.Tan = 0;
		}
		
		/// <summary>
		/// Tan, TanArchiv and Mandant are read with non-nullable getters and have no Value twin,
		/// unlike the optional fields that follow.
		/// </summary>
		public int Tan {
			get { return this.GetInt32(TanFieldID); }
			set { this[TanFieldID] = value; }
		}
		public int TanArchiv {
			get { return this.GetInt32(TanArchivFieldID); }
			set { this[TanArchivFieldID] = value; }
		}
		public short Mandant {
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		/// <summary>
		/// Optional fields come in pairs: the nullable property reads through a GetNullable getter
		/// and is writable, while the matching Value property reads the same field ID through the
		/// plain getter, has no setter, and is kept out of data binding and property grids by its
		/// two attributes.
		/// </summary>
		public int? Sitzung {
			get { return this.GetNullableInt32(SitzungFieldID); }
			set { this[SitzungFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public int SitzungValue {
			get { return this.GetInt32(SitzungFieldID); }
		}
		public string Benutzer {
			get { return this.GetString(BenutzerFieldID); }
			set { this[BenutzerFieldID] = value; }
		}
		public short? Status {
			get { return this.GetNullableInt16(StatusFieldID); }
			set { this[StatusFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public short StatusValue {
			get { return this.GetInt16(StatusFieldID); }
		}
		public short? Journal {
			get { return this.GetNullableInt16(JournalFieldID); }
			set { this[JournalFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public short JournalValue {
			get { return this.GetInt16(JournalFieldID); }
		}
		public int? Periode {
			get { return this.GetNullableInt32(PeriodeFieldID); }
			set { this[PeriodeFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public int PeriodeValue {
			get { return this.GetInt32(PeriodeFieldID); }
		}
		public DateTime? Buchungsdatum {
			get { return this.GetNullableDateTime(BuchungsdatumFieldID); }
			set { this[BuchungsdatumFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public DateTime BuchungsdatumValue {
			get { return this.GetDateTime(BuchungsdatumFieldID); }
		}
		/// <summary>
		/// String fields use the same pairing: KtoSoll reads through GetNullableString and
		/// KtoSollValue through GetString, both on the KtoSoll field ID, and only the first has a
		/// setter.
		/// </summary>
		public string KtoSoll {
			get { return this.GetNullableString(KtoSollFieldID); }
			set { this[KtoSollFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public string KtoSollValue {
			get { return this.GetString(KtoSollFieldID); }
		}
		/// <summary>
		/// KtoSollTyp and KtoSollSammelkto belong to the Soll account; KtoHaben, KtoHabentyp and
		/// KtoHabenSammelkto form the same three-field group for the Haben side.
		/// </summary>
		public short? KtoSollTyp {
			get { return this.GetNullableInt16(KtoSollTypFieldID); }
			set { this[KtoSollTypFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public short KtoSollTypValue {
			get { return this.GetInt16(KtoSollTypFieldID); }
		}
		public short? KtoSollSammelkto {
			get { return this.GetNullableInt16(KtoSollSammelktoFieldID); }
			set { this[KtoSollSammelktoFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public short KtoSollSammelktoValue {
			get { return this.GetInt16(KtoSollSammelktoFieldID); }
		}
		public string KtoHaben {
			get { return this.GetNullableString(KtoHabenFieldID); }
			set { this[KtoHabenFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public string KtoHabenValue {
			get { return this.GetString(KtoHabenFieldID); }
		}
		public short? KtoHabentyp {
			get { return this.GetNullableInt16(KtoHabentypFieldID); }
			set { this[KtoHabentypFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public short KtoHabentypValue {
			get { return this.GetInt16(KtoHabentypFieldID); }
		}
		public short? KtoHabenSammelkto {
			get { return this.GetNullableInt16(KtoHabenSammelktoFieldID); }
			set { this[KtoHabenSammelktoFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public short KtoHabenSammelktoValue {
			get { return this.GetInt16(KtoHabenSammelktoFieldID); }
		}
		public short? Anlagenbuchung {
			get { return this.GetNullableInt16(AnlagenbuchungFieldID); }
			set { this[AnlagenbuchungFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public short AnlagenbuchungValue {
			get { return this.GetInt16(AnlagenbuchungFieldID); }
		}
		public DateTime? Belegdatum {
			get { return this.GetNullableDateTime(BelegdatumFieldID); }
			set { this[BelegdatumFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public DateTime BelegdatumValue {
			get { return this.GetDateTime(BelegdatumFieldID); }
		}
		public string Belegnummer {
			get { return this.GetNullableString(BelegnummerFieldID); }
			set { this[BelegnummerFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public string BelegnummerValue {
			get { return this.GetString(BelegnummerFieldID); }
		}
		public string Buchungstext {
			get { return this.GetNullableString(BuchungstextFieldID); }
			set { this[BuchungstextFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public string BuchungstextValue {
			get { return this.GetString(BuchungstextFieldID); }
		}
		public string Buchungsmemo {
			get { return this.GetNullableString(BuchungsmemoFieldID); }
			set { this[BuchungsmemoFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public string BuchungsmemoValue {
			get { return this.GetString(BuchungsmemoFieldID); }
		}
		/// <summary>
		/// Buchungsbetrag, BuchungsbetragNichtSkontierfaehig, Eigenwaehrungsbetrag and Steuerbetrag
		/// are independent decimal fields; nothing in this class derives one from another, so
		/// callers must set each one themselves.
		/// </summary>
		public decimal? Buchungsbetrag {
			get { return this.GetNullableDecimal(BuchungsbetragFieldID); }
			set { this[BuchungsbetragFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public decimal BuchungsbetragValue {
			get { return this.GetDecimal(BuchungsbetragFieldID); }
		}
		public decimal? BuchungsbetragNichtSkontierfaehig {
			get { return this.GetNullableDecimal(BuchungsbetragNichtSkontierfaehigFieldID); }
			set { this[BuchungsbetragNichtSkontierfaehigFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public decimal BuchungsbetragNichtSkontierfaehigValue {
			get { return this.GetDecimal(BuchungsbetragNichtSkontierfaehigFieldID); }
		}
		public string Buchungswaehrung {
			get { return this.GetNullableString(BuchungswaehrungFieldID); }
			set { this[BuchungswaehrungFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public string BuchungswaehrungValue {
			get { return this.GetString(BuchungswaehrungFieldID); }
		}
		public decimal? Eigenwaehrungsbetrag {
			get { return this.GetNullableDecimal(EigenwaehrungsbetragFieldID); }
			set { this[EigenwaehrungsbetragFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public decimal EigenwaehrungsbetragValue {
			get { return this.GetDecimal(EigenwaehrungsbetragFieldID); }
		}
		public string Steuerart {
			get { return this.GetNullableString(SteuerartFieldID); }
			set { this[SteuerartFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public string SteuerartValue {
			get { return this.GetString(SteuerartFieldID); }
		}
		public short? Steuercode {
			get { return this.GetNullableInt16(SteuercodeFieldID); }
			set { this[SteuercodeFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public short SteuercodeValue {
			get { return this.GetInt16(SteuercodeFieldID); }
		}
		public short? Steuerberechnung {
			get { return this.GetNullableInt16(SteuerberechnungFieldID); }
			set { this[SteuerberechnungFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public short SteuerberechnungValue {
			get { return this.GetInt16(SteuerberechnungFieldID); }
		}
		/// <summary>
		/// Steuersatz is stored as given; this class does not compute Steuerbetrag from it or check
		/// the two against each other.
		/// </summary>
		public decimal? Steuersatz {
			get { return this.GetNullableDecimal(SteuersatzFieldID); }
			set { this[SteuersatzFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public decimal SteuersatzValue {
			get { return this.GetDecimal(SteuersatzFieldID); }
		}
		public decimal? Steuerbetrag {
			get { return this.GetNullableDecimal(SteuerbetragFieldID); }
			set { this[SteuerbetragFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public decimal SteuerbetragValue {
			get { return this.GetDecimal(SteuerbetragFieldID); }
		}
		public int? Buchungsschluessel {
			get { return this.GetNullableInt32(BuchungsschluesselFieldID); }
			set { this[BuchungsschluesselFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public int BuchungsschluesselValue {
			get { return this.GetInt32(BuchungsschluesselFieldID); }
		}
		public int? Adresse {
			get { return this.GetNullableInt32(AdresseFieldID); }
			set { this[AdresseFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public int AdresseValue {
			get { return this.GetInt32(AdresseFieldID); }
		}
		public int? Periodik {
			get { return this.GetNullableInt32(PeriodikFieldID); }
			set { this[PeriodikFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public int PeriodikValue {
			get { return this.GetInt32(PeriodikFieldID); }
		}
		public string Belegart {
			get { return this.GetNullableString(BelegartFieldID); }
			set { this[BelegartFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public string BelegartValue {
			get { return this.GetString(BelegartFieldID); }
		}
		public int? GSSchluessel {
			get { return this.GetNullableInt32(GSSchluesselFieldID); }
			set { this[GSSchluesselFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public int GSSchluesselValue {
			get { return this.GetInt32(GSSchluesselFieldID); }
		}
		public string GSMemo {
			get { return this.GetNullableString(GSMemoFieldID); }
			set { this[GSMemoFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public string GSMemoValue {
			get { return this.GetString(GSMemoFieldID); }
		}
		public short? JournalAlt {
			get { return this.GetNullableInt16(JournalAltFieldID); }
			set { this[JournalAltFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public short JournalAltValue {
			get { return this.GetInt16(JournalAltFieldID); }
		}
		public string EULand {
			get { return this.GetNullableString(EULandFieldID); }
			set { this[EULandFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public string EULandValue {
			get { return this.GetString(EULandFieldID); }
		}
		public string EUUStID {
			get { return this.GetNullableString(EUUStIDFieldID); }
			set { this[EUUStIDFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public string EUUStIDValue {
			get { return this.GetString(EUUStIDFieldID); }
		}
		/// <summary>
		/// The flag is kept as a short: the setter writes -1 for true and 0 for false, and the
		/// getter passes the stored short to Convert.ToBoolean, which yields true for any nonzero
		/// value, so a stored 1 also reads as true and writing it back stores -1.
		/// </summary>
		public bool EUDreiecksgeschaeft {
			get { return System.Convert.ToBoolean(this.GetInt16(EUDreiecksgeschaeftFieldID)); }
			set { 
				if (value) {
					this[EUDreiecksgeschaeftFieldID] = (short)-1;
				}
				else {
					this[EUDreiecksgeschaeftFieldID] = (short)0;
				}
			}
		}
		public DateTime? Aenderungsdatum {
			get { return this.GetNullableDateTime(AenderungsdatumFieldID); }
			set { this[AenderungsdatumFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public DateTime AenderungsdatumValue {
			get { return this.GetDateTime(AenderungsdatumFieldID); }
		}
		public int? Abschluss {
			get { return this.GetNullableInt32(AbschlussFieldID); }
			set { this[AbschlussFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public int AbschlussValue {
			get { return this.GetInt32(AbschlussFieldID); }
		}
		public string Steuernummer {
			get { return this.GetNullableString(SteuernummerFieldID); }
			set { this[SteuernummerFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public string SteuernummerValue {
			get { return this.GetString(SteuernummerFieldID); }
		}
		/// <summary>
		/// Uses the same -1/0 short encoding as EUDreiecksgeschaeft, read through the non-nullable
		/// GetInt16.
		/// </summary>
		public bool AnDatevExportiert {
			get { return System.Convert.ToBoolean(this.GetInt16(AnDatevExportiertFieldID)); }
			set { 
				if (value) {
					this[AnDatevExportiertFieldID] = (short)-1;
				}
				else {
					this[AnDatevExportiertFieldID] = (short)0;
				}
			}
		}
		/// <summary>
		/// Raw bytes of the Timestamp field, hidden from binding and browsing; no member of this
		/// class reads or compares it, and Delete sends an instance without it.
		/// </summary>
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp {
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#region EntityItem members

		/// <summary>
		/// Reports this class as the entity type to code that works through the EntityItem base.
		/// </summary>
		public override Type EntityType {
			get { return typeof(BuchungserfassungAItem); }
		}
		#endregion
		#region Static members

		/// <summary>
		/// Builds a new in-memory item holding the key triple and attaches the adapter through the
		/// object initializer; nothing is read from or written to the store here.
		/// </summary>
		public static BuchungserfassungAItem Create(IEntityAdapter adapter, int tan, int tanArchiv, short mandant) {
			return new BuchungserfassungAItem(tan, tanArchiv, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Key lookup with uncommittedSnapshot fixed to false, delegating to the overload below.
		/// </summary>
		public static BuchungserfassungAItem Fetch(IEntityAdapter adapter, int tan, int tanArchiv, short mandant) {
			return Fetch(adapter, tan, tanArchiv, mandant, false);
		}

		/// <summary>
		/// Copies the snapshot flag onto a new parameter list and adds one clause parameter per
		/// key, named by the field ID constants; for Tan 5, TanArchiv 0 and Mandant 1 the list
		/// carries Tan=5, TanArchiv=0 and Mandant=1 before going to the general Fetch.
		/// </summary>
		public static BuchungserfassungAItem Fetch(IEntityAdapter adapter, int tan, int tanArchiv, short mandant, bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(TanFieldID, tan);
			parameters.AddClauseParameter(TanArchivFieldID, tanArchiv);
			parameters.AddClauseParameter(MandantFieldID, mandant);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Every Fetch overload ends here; the adapter's result is returned unchanged, so what a
		/// caller gets when no row matches depends on the adapter.
		/// </summary>
		public static BuchungserfassungAItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			return adapter.Fetch<BuchungserfassungAItem>(parameters);
		}

		/// <summary>
		/// Builds a fresh instance carrying only Tan, TanArchiv and Mandant, passes it to the
		/// adapter's TryDelete, and returns just the IsSucceeded flag of the result, so the caller
		/// learns whether the delete succeeded but gets no further detail.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int tan, int tanArchiv, short mandant) {
			BuchungserfassungAItem entity = new BuchungserfassungAItem(tan, tanArchiv, mandant);
			return adapter.TryDelete(entity).IsSucceeded;
		}
		#endregion

		#region Compatibility code

		/// <summary>
		/// Empty override: this item passes no data on to a child entity when the base class calls
		/// it.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity) {
		}
		#endregion
	}
	/// <summary>
	/// Akz allocation row keyed by Tan, TanArchiv, KtoKo, Akz and Mandant; besides the keys it
	/// holds only Betrag, Memo and Timestamp.
	/// </summary>
	[Serializable()]
	public class BuchungserfassungAkzAItem : EntityItem {

		/// <summary>
		/// Tan, TanArchiv and Mandant use the same field ID strings as in BuchungserfassungAItem,
		/// and all constants here serve as both indexer keys and clause names.
		/// </summary>
		public const string TanFieldID = "Tan";
		public const string TanArchivFieldID = "TanArchiv";
		public const string KtoKoFieldID = "KtoKo";
		public const string AkzFieldID = "Akz";
		public const string MandantFieldID = "Mandant";
		public const string BetragFieldID = "Betrag";
		public const string MemoFieldID = "Memo";
		public const string TimestampFieldID = "Timestamp";	
		
		public BuchungserfassungAkzAItem() {
		}

		/// <summary>
		/// Sets all five key fields; Betrag, Memo and Timestamp stay unset.
		/// </summary>
		public BuchungserfassungAkzAItem(int tan, int tanArchiv, string ktoKo, string akz, short mandant) {
			this.Tan = tan;
			this.TanArchiv = tanArchiv;
			this.KtoKo = ktoKo;
			this.Akz = akz;
			this.Mandant = mandant;
		}
		
		/// <summary>
		/// Copies every value through Clone, keys included; unlike the BuchungserfassungAItem copy
		/// constructor, Tan is not reset, so the copy has the same key as its source.
		/// </summary>
		public BuchungserfassungAkzAItem(BuchungserfassungAkzAItem source) {
			this.Clone(source);
		}
		
		public int Tan {
			get { return this.GetInt32(TanFieldID); }
			set { this[TanFieldID] = value; }
		}
		public int TanArchiv {
			get { return this.GetInt32(TanArchivFieldID); }
			set { this[TanArchivFieldID] = value; }
		}
		/// <summary>
		/// KtoKo and Akz are key strings read only through GetString, with no nullable or Value
		/// variant; both are part of every key lookup, Delete and FindItem.
		/// </summary>
		public string KtoKo {
			get { return this.GetString(KtoKoFieldID); }
			set { this[KtoKoFieldID] = value; }
		}
		public string Akz {
			get { return this.GetString(AkzFieldID); }
			set { this[AkzFieldID] = value; }
		}
		public short Mandant {
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		/// <summary>
		/// Betrag follows the nullable/Value pairing; this class does not relate it to any amount
		/// on the booking entry.
		/// </summary>
		public decimal? Betrag {
			get { return this.GetNullableDecimal(BetragFieldID); }
			set { this[BetragFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public decimal BetragValue {
			get { return this.GetDecimal(BetragFieldID); }
		}
		public string Memo {
			get { return this.GetNullableString(MemoFieldID); }
			set { this[MemoFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public string MemoValue {
			get { return this.GetString(MemoFieldID); }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp {
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#region EntityItem members

		public override Type EntityType {
			get { return typeof(BuchungserfassungAkzAItem); }
		}
		#endregion
		#region Static members

		/// <summary>
		/// Builds an in-memory item with all five keys and the adapter attached, without touching
		/// the store.
		/// </summary>
		public static BuchungserfassungAkzAItem Create(IEntityAdapter adapter, int tan, int tanArchiv, string ktoKo, string akz, short mandant) {
			return new BuchungserfassungAkzAItem(tan, tanArchiv, ktoKo, akz, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Five-key lookup with uncommittedSnapshot fixed to false.
		/// </summary>
		public static BuchungserfassungAkzAItem Fetch(IEntityAdapter adapter, int tan, int tanArchiv, string ktoKo, string akz, short mandant) {
			return Fetch(adapter, tan, tanArchiv, ktoKo, akz, mandant, false);
		}

		/// <summary>
		/// Adds one clause parameter per key in the order Tan, TanArchiv, KtoKo, Akz, Mandant,
		/// after copying the snapshot flag, and hands the list to the general Fetch.
		/// </summary>
		public static BuchungserfassungAkzAItem Fetch(IEntityAdapter adapter, int tan, int tanArchiv, string ktoKo, string akz, short mandant, bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(TanFieldID, tan);
			parameters.AddClauseParameter(TanArchivFieldID, tanArchiv);
			parameters.AddClauseParameter(KtoKoFieldID, ktoKo);
			parameters.AddClauseParameter(AkzFieldID, akz);
			parameters.AddClauseParameter(MandantFieldID, mandant);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Returns the adapter's single-item result for the given parameters unchanged.
		/// </summary>
		public static BuchungserfassungAkzAItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			return adapter.Fetch<BuchungserfassungAkzAItem>(parameters);
		}

		/// <summary>
		/// Deletes by a key-only instance carrying all five keys and reduces the adapter's result
		/// to its IsSucceeded flag.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int tan, int tanArchiv, string ktoKo, string akz, short mandant) {
			BuchungserfassungAkzAItem entity = new BuchungserfassungAkzAItem(tan, tanArchiv, ktoKo, akz, mandant);
			return adapter.TryDelete(entity).IsSucceeded;
		}
		#endregion

		#region Compatibility code

		/// <summary>
		/// Empty override: no data is passed on to child entities.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity) {
		}
		#endregion
	}
	/// <summary>
	/// List of BuchungserfassungAkzAItem rows obtained through the adapter, with an extra lookup by
	/// full key.
	/// </summary>
	[Serializable()]
	public class BuchungserfassungAkzASet : EntitySet<BuchungserfassungAkzAItem> {
		public BuchungserfassungAkzASet() {
		}

		#region EntitySet members

		public override Type EntityType {
			get { return typeof(BuchungserfassungAkzAItem); }
		}
		#endregion
		#region Static members

		/// <summary>
		/// Loads the rows of one Mandant with uncommittedSnapshot fixed to false.
		/// </summary>
		public static BuchungserfassungAkzASet Fetch(IEntityAdapter adapter, short mandant) {
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Filters only on Mandant, through the item's MandantFieldID, so the set can contain rows
		/// of many bookings; narrower queries go through the QueryParameterList overload.
		/// </summary>
		public static BuchungserfassungAkzASet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(BuchungserfassungAkzAItem.MandantFieldID, mandant);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Asks the adapter for the whole set type rather than a single item.
		/// </summary>
		public static BuchungserfassungAkzASet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			return adapter.Fetch<BuchungserfassungAkzASet>(parameters);
		}

		#endregion
		#region Assembler members

		/// <summary>
		/// Builds an equality predicate over all five key fields, in the same order as the item's
		/// key Fetch, and returns what FindFirst yields for it; no adapter or QueryParameterList is
		/// used here.
		/// </summary>
		public BuchungserfassungAkzAItem FindItem(int tan, int tanArchiv, string ktoKo, string akz, short mandant) {
			PredicatePropertyCollection predicate = new PredicatePropertyCollection();
			predicate.AddEquals(BuchungserfassungAkzAItem.TanFieldID, tan);
			predicate.AddEquals(BuchungserfassungAkzAItem.TanArchivFieldID, tanArchiv);
			predicate.AddEquals(BuchungserfassungAkzAItem.KtoKoFieldID, ktoKo);
			predicate.AddEquals(BuchungserfassungAkzAItem.AkzFieldID, akz);
			predicate.AddEquals(BuchungserfassungAkzAItem.MandantFieldID, mandant);
			return FindFirst(predicate);
		}
		#endregion
	}
	/// <summary>
	/// Allocation row like BuchungserfassungAkzAItem but without TanArchiv, so its key is Tan,
	/// KtoKo, Akz and Mandant.
	/// </summary>
	[Serializable()]
	public class BuchungserfassungAkzItem : EntityItem {

		/// <summary>
		/// Field ID constants used as indexer keys and as clause names in Fetch.
		/// </summary>
		public const string TanFieldID = "Tan";
		public const string KtoKoFieldID = "KtoKo";
		public const string AkzFieldID = "Akz";
		public const string MandantFieldID = "Mandant";
		public const string BetragFieldID = "Betrag";
		public const string MemoFieldID = "Memo";
		public const string TimestampFieldID = "Timestamp";	
		
		public BuchungserfassungAkzItem() {
		}

		/// <summary>
		/// Sets the four key fields; Betrag, Memo and Timestamp stay unset.
		/// </summary>
		public BuchungserfassungAkzItem(int tan, string ktoKo, string akz, short mandant) {
			this.Tan = tan;
			this.KtoKo = ktoKo;
			this.Akz = akz;
			this.Mandant = mandant;
		}
		
		/// <summary>
		/// Copies every value through Clone, including Tan, so the copy has the same key as its
		/// source.
		/// </summary>
		public BuchungserfassungAkzItem(BuchungserfassungAkzItem source) {
			this.Clone(source);
		}
		
		public int Tan {
			get { return this.GetInt32(TanFieldID); }
			set { this[TanFieldID] = value; }
		}
		/// <summary>
		/// KtoKo and Akz are key strings read only through GetString and take part in every lookup
		/// and in Delete.
		/// </summary>
		public string KtoKo {
			get { return this.GetString(KtoKoFieldID); }
			set { this[KtoKoFieldID] = value; }
		}
		public string Akz {
			get { return this.GetString(AkzFieldID); }
			set { this[AkzFieldID] = value; }
		}
		public short Mandant {
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		/// <summary>
		/// Betrag and Memo follow the nullable/Value pairing used throughout.
		/// </summary>
		public decimal? Betrag {
			get { return this.GetNullableDecimal(BetragFieldID); }
			set { this[BetragFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public decimal BetragValue {
			get { return this.GetDecimal(BetragFieldID); }
		}
		public string Memo {
			get { return this.GetNullableString(MemoFieldID); }
			set { this[MemoFieldID] = value; }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public string MemoValue {
			get { return this.GetString(MemoFieldID); }
		}
		[HiddenForDataBinding]		
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp {
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#region EntityItem members

		/// <summary>
		/// Reports this class as the entity type to code that works through the EntityItem base.
		/// </summary>
		public override Type EntityType {
			get { return typeof(BuchungserfassungAkzItem); }
		}
		#endregion
		#region Static members

		/// <summary>
		/// Builds an in-memory item with the four keys and the adapter attached, without touching
		/// the store.
		/// </summary>
		public static BuchungserfassungAkzItem Create(IEntityAdapter adapter, int tan, string ktoKo, string akz, short mandant) {
			return new BuchungserfassungAkzItem(tan, ktoKo, akz, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Four-key lookup with uncommittedSnapshot fixed to false.
		/// </summary>
		public static BuchungserfassungAkzItem Fetch(IEntityAdapter adapter, int tan, string ktoKo, string akz, short mandant) {
			return Fetch(adapter, tan, ktoKo, akz, mandant, false);
		}

		/// <summary>
		/// Adds one clause parameter per key in the order Tan, KtoKo, Akz, Mandant; no TanArchiv
		/// parameter exists for this type.
		/// </summary>
		public static BuchungserfassungAkzItem Fetch(IEntityAdapter adapter, int tan, string ktoKo, string akz, short mandant, bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(TanFieldID, tan);
			parameters.AddClauseParameter(KtoKoFieldID, ktoKo);
			parameters.AddClauseParameter(AkzFieldID, akz);
			parameters.AddClauseParameter(MandantFieldID, mandant);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Returns the adapter's single-item result for the given parameters unchanged.
		/// </summary>
		public static BuchungserfassungAkzItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			return adapter.Fetch<BuchungserfassungAkzItem>(parameters);
		}

		/// <summary>
		/// Deletes by a key-only instance carrying the four keys and returns only the IsSucceeded
		/// flag of the adapter's result.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int tan, string ktoKo, string akz, short mandant) {
			BuchungserfassungAkzItem entity = new BuchungserfassungAkzItem(tan, ktoKo, akz, mandant);
			return adapter.TryDelete(entity).IsSucceeded;
		}
		#endregion

		#region Compatibility code

		/// <summary>
		/// Empty override: no data is passed on to child entities.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity) {
		}
		#endregion
	}
}
