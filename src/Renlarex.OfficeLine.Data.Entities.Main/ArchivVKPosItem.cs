/*
 * Holds one position record as a set of named columns kept by the EntityItem base, each read
 * through a typed getter and written through the inherited string indexer, both keyed by the
 * FieldID constants. AenderungsNr, BelPosID and Mandant form the triple that the key constructor,
 * Create, Fetch and Delete use to identify a row. Fetch packs that triple into a
 * QueryParameterList and hands it to an IEntityAdapter, and Delete sends a key-only instance to
 * the adapter. Most columns appear twice: as a nullable property and as a read-only ...Value twin
 * hidden from binding. Flag columns are stored as short and exposed as bool. No property derives
 * one column from another, so related totals, conversions and text formats agree only if callers
 * set each of them.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using Renlarex.OfficeLine.Data;
	using System;
	using System.ComponentModel;
	/// <summary>
	/// Serializable covers this class's own instance fields, and it declares none beyond constants,
	/// so the serialized state is whatever the EntityItem base keeps behind the indexer.
	/// </summary>
	[Serializable]	
	public class ArchivVKPosItem : EntityItem
	{
		/// <summary>
		/// Each constant is the string key passed to both the indexer and the typed getters, and
		/// Fetch also uses the first three as clause parameter names. Changing a string value
		/// changes which stored column every accessor touches. Because these are const, their
		/// values are compiled into any assembly that references them, so such a change also needs
		/// those callers rebuilt.
		/// </summary>
		public const string AenderungsNrFieldID = "AenderungsNr";
		public const string BelPosIDFieldID = "BelPosID";
		public const string MandantFieldID = "Mandant";
		public const string BelIDFieldID = "BelID";
		public const string VorPosIDFieldID = "VorPosID";
		public const string IndexFieldID = "Index";
		public const string PositionFieldID = "Position";
		public const string PosTypeFieldID = "PosType";
		public const string StatusFieldID = "Status";
		public const string ArtikelnummerFieldID = "Artikelnummer";
		public const string AuspraegungIDFieldID = "AuspraegungID";
		public const string ArtikelgruppeFieldID = "Artikelgruppe";
		public const string HauptartikelgruppeFieldID = "Hauptartikelgruppe";
		public const string VaterartikelgruppeFieldID = "Vaterartikelgruppe";
		public const string StuecklistenTypFieldID = "StuecklistenTyp";
		public const string StuecklistenAndruckFieldID = "StuecklistenAndruck";
		public const string NachweispflichtFieldID = "Nachweispflicht";
		public const string Bezeichnung1FieldID = "Bezeichnung1";
		public const string Bezeichnung2FieldID = "Bezeichnung2";
		public const string LieferwocheFieldID = "Lieferwoche";
		public const string LieferterminFieldID = "Liefertermin";
		public const string SteuercodeFieldID = "Steuercode";
		public const string SteuerperiodeFieldID = "Steuerperiode";
		public const string SteuerklasseFieldID = "Steuerklasse";
		public const string ErloescodeFieldID = "Erloescode";
		public const string WareneinsatzcodeFieldID = "Wareneinsatzcode";
		public const string WarenbestandcodeFieldID = "Warenbestandcode";
		public const string SachkontoFieldID = "Sachkonto";
		public const string SachkontoWZFieldID = "SachkontoWZ";
		public const string SachkontoWBFieldID = "SachkontoWB";
		public const string KostenstelleFieldID = "Kostenstelle";
		public const string KostentraegerFieldID = "Kostentraeger";
		public const string EinzelpreisFieldID = "Einzelpreis";
		public const string EinzelpreisNksFieldID = "EinzelpreisNks";
		public const string EinzelpreisManuellFieldID = "EinzelpreisManuell";
		public const string RabattfaehigPosFieldID = "RabattfaehigPos";
		public const string RabattfaehigArtikelFieldID = "RabattfaehigArtikel";
		public const string RabattFieldID = "Rabatt";
		public const string RabattbetragFieldID = "Rabattbetrag";
		public const string GesamtpreisFieldID = "Gesamtpreis";
		public const string GesamtpreisInternFieldID = "GesamtpreisIntern";
		public const string GesamtpreisInternBruttoFieldID = "GesamtpreisInternBrutto";
		public const string GesamtpreisInternEWFieldID = "GesamtpreisInternEW";
		public const string IstGewaehrleistungFieldID = "IstGewaehrleistung";
		public const string MittlererEKFieldID = "MittlererEK";
		public const string RoherloesberechnungFieldID = "Roherloesberechnung";
		public const string FestpreisFieldID = "Festpreis";
		public const string RoherloesFieldID = "Roherloes";
		public const string MengeFieldID = "Menge";
		public const string MengeneinheitFieldID = "Mengeneinheit";
		public const string MengeArtFieldID = "MengeArt";
		public const string MengeBasisFieldID = "MengeBasis";
		public const string MengeBasiseinheitFieldID = "MengeBasiseinheit";
		public const string MengeBasisNKSFieldID = "MengeBasisNKS";
		public const string MengeVKEinheitFieldID = "MengeVKEinheit";
		public const string MengeVKUmrechnungFieldID = "MengeVKUmrechnung";
		public const string MengeVKBerechnungFieldID = "MengeVKBerechnung";
		public const string MengeVKDimensionenFieldID = "MengeVKDimensionen";
		public const string MengeVKNKSFieldID = "MengeVKNKS";
		public const string MengeVPEinheitFieldID = "MengeVPEinheit";
		public const string MengeVPUmrechnungFieldID = "MengeVPUmrechnung";
		public const string MengeVPNKSFieldID = "MengeVPNKS";
		public const string DimensionstextFieldID = "Dimensionstext";
		public const string DimensionstextHTMLFieldID = "DimensionstextHTML";
		public const string DimensionstextRTFFieldID = "DimensionstextRTF";
		public const string LangtextFieldID = "Langtext";
		public const string LangtextHTMLFieldID = "LangtextHTML";
		public const string LangtextRTFFieldID = "LangtextRTF";
		public const string PreiseinheitFieldID = "Preiseinheit";
		public const string IstErledigtFieldID = "IstErledigt";
		public const string SeitenumbruchFieldID = "Seitenumbruch";
		public const string ProvisionsfaehigFieldID = "Provisionsfaehig";
		public const string ProvisionssatzFieldID = "Provisionssatz";
		public const string ProvisionFieldID = "Provision";
		public const string ChargenpflichtFieldID = "Chargenpflicht";
		public const string EinzelgewichtFieldID = "Einzelgewicht";
		public const string GesamtgewichtFieldID = "Gesamtgewicht";
		public const string MengeGPEinheitFieldID = "MengeGPEinheit";
		public const string MengeGPUmrechnungFieldID = "MengeGPUmrechnung";
		public const string GrundpreisBasisFieldID = "GrundpreisBasis";
		public const string IstReserviertFieldID = "IstReserviert";
		public const string VariantendruckFieldID = "Variantendruck";
		public const string ArtikelartFieldID = "Artikelart";
		public const string RessourcenRefFieldID = "RessourcenRef";
		public const string BildTanFieldID = "BildTan";
		public const string FibuTanAZFieldID = "FibuTanAZ";
		public const string LagerplatzzuordnungFieldID = "Lagerplatzzuordnung";
		public const string SaveStatusFieldID = "SaveStatus";
		public const string ProjektEKBelPosIDFieldID = "ProjektEKBelPosID";
		public const string AngKalkPosIdFieldID = "AngKalkPosId";
		public const string KalkulationFieldID = "Kalkulation";
		public const string PKonfigIDFieldID = "PKonfigID";
		public const string PKonfigPosIDFieldID = "PKonfigPosID";
		public const string UrsprungsIDFieldID = "UrsprungsID";
		public const string ZubehoerKennungFieldID = "ZubehoerKennung";
		public const string ZubehoerTextFieldID = "ZubehoerText";
		public const string ZubehoerTextHTMLFieldID = "ZubehoerTextHTML";
		public const string ZubehoerTextRTFFieldID = "ZubehoerTextRTF";
		public const string ZubehoerIDFieldID = "ZubehoerID";
		public const string ArtikelmemoFieldID = "Artikelmemo";
		public const string MittlererEKManuellFieldID = "MittlererEKManuell";
		public const string EinzeleigenmasseFieldID = "Einzeleigenmasse";
		public const string GesamteigenmasseFieldID = "Gesamteigenmasse";
		public const string SCKennzeichenFieldID = "SCKennzeichen";
		public const string IstSkontierfaehigFieldID = "IstSkontierfaehig";
		public const string BezugPositionFieldID = "BezugPosition";
		/// <summary>
		/// Key of the only byte-array column, read by Timestamp through GetBytes rather than
		/// through any of the numeric or string getters.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		/// <summary>
		/// Leaves every column unset. Nothing in this class calls it: Create and Delete use the key
		/// constructor, and copies go through the source constructor.
		/// </summary>
		public ArchivVKPosItem()
		{
		}
		
		/// <summary>
		/// Sets only the three identifying columns and leaves every other column unset until it is
		/// assigned. For example, (5, 1200, 1) gives AenderungsNr 5, BelPosID 1200 and Mandant 1.
		/// Create and Delete both build their instances through here.
		/// </summary>
		public ArchivVKPosItem(int aenderungsNr, int belPosID, short mandant)
		{
			AenderungsNr = aenderungsNr;
			BelPosID = belPosID;
			Mandant = mandant;
		}
		
		/// <summary>
		/// Copy constructor that hands the source to base.Clone, so which columns are taken over,
		/// and how, is decided there. This constructor makes no check of its own on source before
		/// that call.
		/// </summary>
		public ArchivVKPosItem(ArchivVKPosItem source)
		{
			base.Clone(source);
		}
				
		/// <summary>
		/// Identifying column, non-nullable like BelPosID and Mandant. It has no ...Value twin
		/// because the plain getter already returns an int. The setter boxes the int before passing
		/// it to the indexer.
		/// </summary>
		public int AenderungsNr
		{
			get
			{
				return GetInt32(AenderungsNrFieldID);
			}
			set
			{
				this[AenderungsNrFieldID] = value;
			}
		}
		
		public int BelPosID
		{
			get
			{
				return GetInt32(BelPosIDFieldID);
			}
			set
			{
				this[BelPosIDFieldID] = value;
			}
		}
		
		/// <summary>
		/// Stored as short, so reads go through GetInt16 and the setter boxes a short. An int
		/// variable needs an explicit cast to be assigned here. In an unchecked context, casting
		/// 40000 wraps to -25536, and that wrapped value is what gets stored.
		/// </summary>
		public short Mandant
		{
			get
			{
				return GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}
		
		/// <summary>
		/// Shape used by most columns below: the getter reads through GetNullableInt32, and the
		/// setter passes the int? to the indexer. Boxing a null int? yields a null reference, so
		/// assigning null hands null, not 0, to the indexer.
		/// </summary>
		public int? BelID
		{
			get
			{
				return GetNullableInt32(BelIDFieldID);
			}
			set
			{
				this[BelIDFieldID] = value;
			}
		}
		
		/// <summary>
		/// Read-only twin of BelID that reads the same column through the non-nullable GetInt32, so
		/// callers get a plain int without unwrapping. Browsable(false) hides it from property
		/// grids and designers, and HiddenForDataBinding keeps it out of binding, so only BelID
		/// shows there. Every ...Value property in this class has this same shape.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int BelIDValue
		{
			get
			{
				return GetInt32(BelIDFieldID);
			}
		}
		
		/// <summary>
		/// Separate int? column with no link to BelPosID or BelID. Nothing here checks its value
		/// against any other column.
		/// </summary>
		public int? VorPosID
		{
			get
			{
				return GetNullableInt32(VorPosIDFieldID);
			}
			set
			{
				this[VorPosIDFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int VorPosIDValue
		{
			get
			{
				return GetInt32(VorPosIDFieldID);
			}
		}
		
		/// <summary>
		/// Despite its name, this is an ordinary int? column property, not a C# indexer. The
		/// indexer every setter uses is the one inherited through EntityItem.
		/// </summary>
		public int? Index
		{
			get
			{
				return GetNullableInt32(IndexFieldID);
			}
			set
			{
				this[IndexFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int IndexValue
		{
			get
			{
				return GetInt32(IndexFieldID);
			}
		}
		
		/// <summary>
		/// String columns pair GetNullableString here with GetString in PositionValue. The two
		/// readers differ only in that call, so how an absent value appears in each is decided by
		/// those two base getters.
		/// </summary>
		public string Position
		{
			get
			{
				return GetNullableString(PositionFieldID);
			}
			set
			{
				this[PositionFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string PositionValue
		{
			get
			{
				return GetString(PositionFieldID);
			}
		}
		
		/// <summary>
		/// Holds a raw short code. This class gives the numbers no meaning and stores whatever
		/// short is assigned.
		/// </summary>
		public short? PosType
		{
			get
			{
				return GetNullableInt16(PosTypeFieldID);
			}
			set
			{
				this[PosTypeFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short PosTypeValue
		{
			get
			{
				return GetInt16(PosTypeFieldID);
			}
		}
		
		/// <summary>
		/// No range check: any short, including negative values, is passed straight to the indexer
		/// by the setter.
		/// </summary>
		public short? Status
		{
			get
			{
				return GetNullableInt16(StatusFieldID);
			}
			set
			{
				this[StatusFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short StatusValue
		{
			get
			{
				return GetInt16(StatusFieldID);
			}
		}
		
		/// <summary>
		/// Stored only as text. Nothing here validates it or keeps it in step with AuspraegungID or
		/// the group columns that follow.
		/// </summary>
		public string Artikelnummer
		{
			get
			{
				return GetNullableString(ArtikelnummerFieldID);
			}
			set
			{
				this[ArtikelnummerFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ArtikelnummerValue
		{
			get
			{
				return GetString(ArtikelnummerFieldID);
			}
		}
		
		public int? AuspraegungID
		{
			get
			{
				return GetNullableInt32(AuspraegungIDFieldID);
			}
			set
			{
				this[AuspraegungIDFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int AuspraegungIDValue
		{
			get
			{
				return GetInt32(AuspraegungIDFieldID);
			}
		}
		
		/// <summary>
		/// Artikelgruppe, Hauptartikelgruppe and Vaterartikelgruppe are three independent string
		/// columns; setting one leaves the other two untouched.
		/// </summary>
		public string Artikelgruppe
		{
			get
			{
				return GetNullableString(ArtikelgruppeFieldID);
			}
			set
			{
				this[ArtikelgruppeFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ArtikelgruppeValue
		{
			get
			{
				return GetString(ArtikelgruppeFieldID);
			}
		}
		
		public string Hauptartikelgruppe
		{
			get
			{
				return GetNullableString(HauptartikelgruppeFieldID);
			}
			set
			{
				this[HauptartikelgruppeFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string HauptartikelgruppeValue
		{
			get
			{
				return GetString(HauptartikelgruppeFieldID);
			}
		}
		
		public string Vaterartikelgruppe
		{
			get
			{
				return GetNullableString(VaterartikelgruppeFieldID);
			}
			set
			{
				this[VaterartikelgruppeFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string VaterartikelgruppeValue
		{
			get
			{
				return GetString(VaterartikelgruppeFieldID);
			}
		}
		
		/// <summary>
		/// Nullable short column that is kept as a number. It has no bool conversion, unlike
		/// StuecklistenAndruck right after it.
		/// </summary>
		public short? StuecklistenTyp
		{
			get
			{
				return GetNullableInt16(StuecklistenTypFieldID);
			}
			set
			{
				this[StuecklistenTypFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short StuecklistenTypValue
		{
			get
			{
				return GetInt16(StuecklistenTypFieldID);
			}
		}
		
		/// <summary>
		/// Flag stored as a short: the setter writes -1 for true and 0 for false. The getter reads
		/// the short and applies Convert.ToBoolean, which gives true for any nonzero value. So a
		/// stored -1 or 1 both read as true, 0 reads as false, and writing true back always stores
		/// -1. Flags have no nullable form and no ...Value twin.
		/// </summary>
		public bool StuecklistenAndruck
		{
			get
			{
				return Convert.ToBoolean(GetInt16(StuecklistenAndruckFieldID));
			}
			set
			{
				if (value) { this[StuecklistenAndruckFieldID] = (short)-1; }
				else { this[StuecklistenAndruckFieldID] = (short)0; }
			}
		}
		
		/// <summary>
		/// Unlike the flag properties, this short column keeps its nullable form and raw number and
		/// is not converted to bool.
		/// </summary>
		public short? Nachweispflicht
		{
			get
			{
				return GetNullableInt16(NachweispflichtFieldID);
			}
			set
			{
				this[NachweispflichtFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short NachweispflichtValue
		{
			get
			{
				return GetInt16(NachweispflichtFieldID);
			}
		}
		
		/// <summary>
		/// Bezeichnung1 and Bezeichnung2 are separate columns with no length check here; any
		/// string, including null, goes straight to the indexer.
		/// </summary>
		public string Bezeichnung1
		{
			get
			{
				return GetNullableString(Bezeichnung1FieldID);
			}
			set
			{
				this[Bezeichnung1FieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Bezeichnung1Value
		{
			get
			{
				return GetString(Bezeichnung1FieldID);
			}
		}
		
		public string Bezeichnung2
		{
			get
			{
				return GetNullableString(Bezeichnung2FieldID);
			}
			set
			{
				this[Bezeichnung2FieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Bezeichnung2Value
		{
			get
			{
				return GetString(Bezeichnung2FieldID);
			}
		}
		
		/// <summary>
		/// Lieferwoche and Liefertermin are independent columns: setting the DateTime does not
		/// derive the week number, and setting the week does not derive the date.
		/// </summary>
		public int? Lieferwoche
		{
			get
			{
				return GetNullableInt32(LieferwocheFieldID);
			}
			set
			{
				this[LieferwocheFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int LieferwocheValue
		{
			get
			{
				return GetInt32(LieferwocheFieldID);
			}
		}
		
		public DateTime? Liefertermin
		{
			get
			{
				return GetNullableDateTime(LieferterminFieldID);
			}
			set
			{
				this[LieferterminFieldID] = value;
			}
		}
		
		/// <summary>
		/// Returns a non-nullable DateTime via GetDateTime, which callers can use directly in date
		/// arithmetic without unwrapping.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime LieferterminValue
		{
			get
			{
				return GetDateTime(LieferterminFieldID);
			}
		}
		
		/// <summary>
		/// Steuercode, Steuerklasse, Erloescode, Wareneinsatzcode and Warenbestandcode are short?
		/// columns read through GetNullableInt16, while Steuerperiode is int? read through
		/// GetNullableInt32. When adding a column, match the getter width to the property type.
		/// </summary>
		public short? Steuercode
		{
			get
			{
				return GetNullableInt16(SteuercodeFieldID);
			}
			set
			{
				this[SteuercodeFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short SteuercodeValue
		{
			get
			{
				return GetInt16(SteuercodeFieldID);
			}
		}
		
		public int? Steuerperiode
		{
			get
			{
				return GetNullableInt32(SteuerperiodeFieldID);
			}
			set
			{
				this[SteuerperiodeFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int SteuerperiodeValue
		{
			get
			{
				return GetInt32(SteuerperiodeFieldID);
			}
		}
		
		public short? Steuerklasse
		{
			get
			{
				return GetNullableInt16(SteuerklasseFieldID);
			}
			set
			{
				this[SteuerklasseFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short SteuerklasseValue
		{
			get
			{
				return GetInt16(SteuerklasseFieldID);
			}
		}
		
		public short? Erloescode
		{
			get
			{
				return GetNullableInt16(ErloescodeFieldID);
			}
			set
			{
				this[ErloescodeFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short ErloescodeValue
		{
			get
			{
				return GetInt16(ErloescodeFieldID);
			}
		}
		
		public short? Wareneinsatzcode
		{
			get
			{
				return GetNullableInt16(WareneinsatzcodeFieldID);
			}
			set
			{
				this[WareneinsatzcodeFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short WareneinsatzcodeValue
		{
			get
			{
				return GetInt16(WareneinsatzcodeFieldID);
			}
		}
		
		public short? Warenbestandcode
		{
			get
			{
				return GetNullableInt16(WarenbestandcodeFieldID);
			}
			set
			{
				this[WarenbestandcodeFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short WarenbestandcodeValue
		{
			get
			{
				return GetInt16(WarenbestandcodeFieldID);
			}
		}
		
		/// <summary>
		/// Sachkonto, SachkontoWZ and SachkontoWB are three account strings stored side by side.
		/// None is derived from the short codes above or checked against them.
		/// </summary>
		public string Sachkonto
		{
			get
			{
				return GetNullableString(SachkontoFieldID);
			}
			set
			{
				this[SachkontoFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string SachkontoValue
		{
			get
			{
				return GetString(SachkontoFieldID);
			}
		}
		
		public string SachkontoWZ
		{
			get
			{
				return GetNullableString(SachkontoWZFieldID);
			}
			set
			{
				this[SachkontoWZFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string SachkontoWZValue
		{
			get
			{
				return GetString(SachkontoWZFieldID);
			}
		}
		
		public string SachkontoWB
		{
			get
			{
				return GetNullableString(SachkontoWBFieldID);
			}
			set
			{
				this[SachkontoWBFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string SachkontoWBValue
		{
			get
			{
				return GetString(SachkontoWBFieldID);
			}
		}
		
		/// <summary>
		/// Kostenstelle and Kostentraeger are independent string columns with no lookup or
		/// validation in this class.
		/// </summary>
		public string Kostenstelle
		{
			get
			{
				return GetNullableString(KostenstelleFieldID);
			}
			set
			{
				this[KostenstelleFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KostenstelleValue
		{
			get
			{
				return GetString(KostenstelleFieldID);
			}
		}
		
		public string Kostentraeger
		{
			get
			{
				return GetNullableString(KostentraegerFieldID);
			}
			set
			{
				this[KostentraegerFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KostentraegerValue
		{
			get
			{
				return GetString(KostentraegerFieldID);
			}
		}
		
		/// <summary>
		/// Held as decimal. EinzelpreisNks is a separate short column, and no rounding to it
		/// happens here, so 12.3456 stays 12.3456 even when EinzelpreisNks is 2.
		/// </summary>
		public decimal? Einzelpreis
		{
			get
			{
				return GetNullableDecimal(EinzelpreisFieldID);
			}
			set
			{
				this[EinzelpreisFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal EinzelpreisValue
		{
			get
			{
				return GetDecimal(EinzelpreisFieldID);
			}
		}
		
		public short? EinzelpreisNks
		{
			get
			{
				return GetNullableInt16(EinzelpreisNksFieldID);
			}
			set
			{
				this[EinzelpreisNksFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short EinzelpreisNksValue
		{
			get
			{
				return GetInt16(EinzelpreisNksFieldID);
			}
		}
		
		/// <summary>
		/// Flag stored like StuecklistenAndruck. Setting Einzelpreis does not change this flag, so
		/// callers set the two separately.
		/// </summary>
		public bool EinzelpreisManuell
		{
			get
			{
				return Convert.ToBoolean(GetInt16(EinzelpreisManuellFieldID));
			}
			set
			{
				if (value) { this[EinzelpreisManuellFieldID] = (short)-1; }
				else { this[EinzelpreisManuellFieldID] = (short)0; }
			}
		}
		
		/// <summary>
		/// RabattfaehigPos and RabattfaehigArtikel are two independent flag columns; neither setter
		/// reads or writes the other.
		/// </summary>
		public bool RabattfaehigPos
		{
			get
			{
				return Convert.ToBoolean(GetInt16(RabattfaehigPosFieldID));
			}
			set
			{
				if (value) { this[RabattfaehigPosFieldID] = (short)-1; }
				else { this[RabattfaehigPosFieldID] = (short)0; }
			}
		}
		
		public bool RabattfaehigArtikel
		{
			get
			{
				return Convert.ToBoolean(GetInt16(RabattfaehigArtikelFieldID));
			}
			set
			{
				if (value) { this[RabattfaehigArtikelFieldID] = (short)-1; }
				else { this[RabattfaehigArtikelFieldID] = (short)0; }
			}
		}
		
		/// <summary>
		/// Rabatt and Rabattbetrag are both stored, and this class derives neither from the other.
		/// Setting Rabatt to 10 leaves Rabattbetrag at whatever it held before.
		/// </summary>
		public decimal? Rabatt
		{
			get
			{
				return GetNullableDecimal(RabattFieldID);
			}
			set
			{
				this[RabattFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal RabattValue
		{
			get
			{
				return GetDecimal(RabattFieldID);
			}
		}
		
		public decimal? Rabattbetrag
		{
			get
			{
				return GetNullableDecimal(RabattbetragFieldID);
			}
			set
			{
				this[RabattbetragFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal RabattbetragValue
		{
			get
			{
				return GetDecimal(RabattbetragFieldID);
			}
		}
		
		/// <summary>
		/// Stored, not computed: nothing here multiplies Menge by Einzelpreis or applies Rabatt.
		/// Gesamtpreis and the three GesamtpreisIntern columns hold whatever was last assigned to
		/// each.
		/// </summary>
		public decimal? Gesamtpreis
		{
			get
			{
				return GetNullableDecimal(GesamtpreisFieldID);
			}
			set
			{
				this[GesamtpreisFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal GesamtpreisValue
		{
			get
			{
				return GetDecimal(GesamtpreisFieldID);
			}
		}
		
		public decimal? GesamtpreisIntern
		{
			get
			{
				return GetNullableDecimal(GesamtpreisInternFieldID);
			}
			set
			{
				this[GesamtpreisInternFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal GesamtpreisInternValue
		{
			get
			{
				return GetDecimal(GesamtpreisInternFieldID);
			}
		}
		
		public decimal? GesamtpreisInternBrutto
		{
			get
			{
				return GetNullableDecimal(GesamtpreisInternBruttoFieldID);
			}
			set
			{
				this[GesamtpreisInternBruttoFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal GesamtpreisInternBruttoValue
		{
			get
			{
				return GetDecimal(GesamtpreisInternBruttoFieldID);
			}
		}
		
		public decimal? GesamtpreisInternEW
		{
			get
			{
				return GetNullableDecimal(GesamtpreisInternEWFieldID);
			}
			set
			{
				this[GesamtpreisInternEWFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal GesamtpreisInternEWValue
		{
			get
			{
				return GetDecimal(GesamtpreisInternEWFieldID);
			}
		}
		
		/// <summary>
		/// Flag column. As with every flag here, reading goes through Convert.ToBoolean on the
		/// short, so only an exact 0 reads as false.
		/// </summary>
		public bool IstGewaehrleistung
		{
			get
			{
				return Convert.ToBoolean(GetInt16(IstGewaehrleistungFieldID));
			}
			set
			{
				if (value) { this[IstGewaehrleistungFieldID] = (short)-1; }
				else { this[IstGewaehrleistungFieldID] = (short)0; }
			}
		}
		
		/// <summary>
		/// MittlererEK and the MittlererEKManuell flag further down are separate columns; setting
		/// this value does not set the flag.
		/// </summary>
		public decimal? MittlererEK
		{
			get
			{
				return GetNullableDecimal(MittlererEKFieldID);
			}
			set
			{
				this[MittlererEKFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MittlererEKValue
		{
			get
			{
				return GetDecimal(MittlererEKFieldID);
			}
		}
		
		/// <summary>
		/// Roherloesberechnung is a short? code and Roherloes is a decimal? amount. This class
		/// computes neither one from the other.
		/// </summary>
		public short? Roherloesberechnung
		{
			get
			{
				return GetNullableInt16(RoherloesberechnungFieldID);
			}
			set
			{
				this[RoherloesberechnungFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short RoherloesberechnungValue
		{
			get
			{
				return GetInt16(RoherloesberechnungFieldID);
			}
		}
		
		/// <summary>
		/// Typed int?, not decimal like the price columns around it, so it is read through
		/// GetNullableInt32 and GetInt32 to match.
		/// </summary>
		public int? Festpreis
		{
			get
			{
				return GetNullableInt32(FestpreisFieldID);
			}
			set
			{
				this[FestpreisFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int FestpreisValue
		{
			get
			{
				return GetInt32(FestpreisFieldID);
			}
		}
		
		public decimal? Roherloes
		{
			get
			{
				return GetNullableDecimal(RoherloesFieldID);
			}
			set
			{
				this[RoherloesFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal RoherloesValue
		{
			get
			{
				return GetDecimal(RoherloesFieldID);
			}
		}
		
		/// <summary>
		/// Menge, MengeBasis and the VK, VP and GP conversion factors are independent columns, and
		/// no unit conversion happens here. For example, setting Menge to 3 with MengeVKUmrechnung
		/// at 12 does not set MengeBasis to 36.
		/// </summary>
		public decimal? Menge
		{
			get
			{
				return GetNullableDecimal(MengeFieldID);
			}
			set
			{
				this[MengeFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MengeValue
		{
			get
			{
				return GetDecimal(MengeFieldID);
			}
		}
		
		/// <summary>
		/// The unit columns Mengeneinheit, MengeBasiseinheit, MengeVKEinheit, MengeVPEinheit and
		/// MengeGPEinheit are plain strings, not checked against each other.
		/// </summary>
		public string Mengeneinheit
		{
			get
			{
				return GetNullableString(MengeneinheitFieldID);
			}
			set
			{
				this[MengeneinheitFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string MengeneinheitValue
		{
			get
			{
				return GetString(MengeneinheitFieldID);
			}
		}
		
		public short? MengeArt
		{
			get
			{
				return GetNullableInt16(MengeArtFieldID);
			}
			set
			{
				this[MengeArtFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short MengeArtValue
		{
			get
			{
				return GetInt16(MengeArtFieldID);
			}
		}
		
		public decimal? MengeBasis
		{
			get
			{
				return GetNullableDecimal(MengeBasisFieldID);
			}
			set
			{
				this[MengeBasisFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MengeBasisValue
		{
			get
			{
				return GetDecimal(MengeBasisFieldID);
			}
		}
		
		public string MengeBasiseinheit
		{
			get
			{
				return GetNullableString(MengeBasiseinheitFieldID);
			}
			set
			{
				this[MengeBasiseinheitFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string MengeBasiseinheitValue
		{
			get
			{
				return GetString(MengeBasiseinheitFieldID);
			}
		}
		
		/// <summary>
		/// The ...NKS columns (MengeBasisNKS, MengeVKNKS, MengeVPNKS) are plain short values. No
		/// quantity is rounded to them in this class.
		/// </summary>
		public short? MengeBasisNKS
		{
			get
			{
				return GetNullableInt16(MengeBasisNKSFieldID);
			}
			set
			{
				this[MengeBasisNKSFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short MengeBasisNKSValue
		{
			get
			{
				return GetInt16(MengeBasisNKSFieldID);
			}
		}
		
		public string MengeVKEinheit
		{
			get
			{
				return GetNullableString(MengeVKEinheitFieldID);
			}
			set
			{
				this[MengeVKEinheitFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string MengeVKEinheitValue
		{
			get
			{
				return GetString(MengeVKEinheitFieldID);
			}
		}
		
		public decimal? MengeVKUmrechnung
		{
			get
			{
				return GetNullableDecimal(MengeVKUmrechnungFieldID);
			}
			set
			{
				this[MengeVKUmrechnungFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MengeVKUmrechnungValue
		{
			get
			{
				return GetDecimal(MengeVKUmrechnungFieldID);
			}
		}
		
		/// <summary>
		/// MengeVKBerechnung and MengeVKDimensionen are held as plain strings and are not parsed or
		/// evaluated here.
		/// </summary>
		public string MengeVKBerechnung
		{
			get
			{
				return GetNullableString(MengeVKBerechnungFieldID);
			}
			set
			{
				this[MengeVKBerechnungFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string MengeVKBerechnungValue
		{
			get
			{
				return GetString(MengeVKBerechnungFieldID);
			}
		}
		
		public string MengeVKDimensionen
		{
			get
			{
				return GetNullableString(MengeVKDimensionenFieldID);
			}
			set
			{
				this[MengeVKDimensionenFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string MengeVKDimensionenValue
		{
			get
			{
				return GetString(MengeVKDimensionenFieldID);
			}
		}
		
		public short? MengeVKNKS
		{
			get
			{
				return GetNullableInt16(MengeVKNKSFieldID);
			}
			set
			{
				this[MengeVKNKSFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short MengeVKNKSValue
		{
			get
			{
				return GetInt16(MengeVKNKSFieldID);
			}
		}
		
		public string MengeVPEinheit
		{
			get
			{
				return GetNullableString(MengeVPEinheitFieldID);
			}
			set
			{
				this[MengeVPEinheitFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string MengeVPEinheitValue
		{
			get
			{
				return GetString(MengeVPEinheitFieldID);
			}
		}
		
		public decimal? MengeVPUmrechnung
		{
			get
			{
				return GetNullableDecimal(MengeVPUmrechnungFieldID);
			}
			set
			{
				this[MengeVPUmrechnungFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MengeVPUmrechnungValue
		{
			get
			{
				return GetDecimal(MengeVPUmrechnungFieldID);
			}
		}
		
		public short? MengeVPNKS
		{
			get
			{
				return GetNullableInt16(MengeVPNKSFieldID);
			}
			set
			{
				this[MengeVPNKSFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short MengeVPNKSValue
		{
			get
			{
				return GetInt16(MengeVPNKSFieldID);
			}
		}
		
		/// <summary>
		/// Dimensionstext, DimensionstextHTML and DimensionstextRTF are three separate string
		/// columns. Writing one format does not regenerate the other two, so callers must set each
		/// one they need.
		/// </summary>
		public string Dimensionstext
		{
			get
			{
				return GetNullableString(DimensionstextFieldID);
			}
			set
			{
				this[DimensionstextFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string DimensionstextValue
		{
			get
			{
				return GetString(DimensionstextFieldID);
			}
		}
		
		public string DimensionstextHTML
		{
			get
			{
				return GetNullableString(DimensionstextHTMLFieldID);
			}
			set
			{
				this[DimensionstextHTMLFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string DimensionstextHTMLValue
		{
			get
			{
				return GetString(DimensionstextHTMLFieldID);
			}
		}
		
		public string DimensionstextRTF
		{
			get
			{
				return GetNullableString(DimensionstextRTFFieldID);
			}
			set
			{
				this[DimensionstextRTFFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string DimensionstextRTFValue
		{
			get
			{
				return GetString(DimensionstextRTFFieldID);
			}
		}
		
		/// <summary>
		/// Same three-column layout and the same rule as Dimensionstext: Langtext, LangtextHTML and
		/// LangtextRTF are written independently.
		/// </summary>
		public string Langtext
		{
			get
			{
				return GetNullableString(LangtextFieldID);
			}
			set
			{
				this[LangtextFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string LangtextValue
		{
			get
			{
				return GetString(LangtextFieldID);
			}
		}
		
		public string LangtextHTML
		{
			get
			{
				return GetNullableString(LangtextHTMLFieldID);
			}
			set
			{
				this[LangtextHTMLFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string LangtextHTMLValue
		{
			get
			{
				return GetString(LangtextHTMLFieldID);
			}
		}
		
		public string LangtextRTF
		{
			get
			{
				return GetNullableString(LangtextRTFFieldID);
			}
			set
			{
				this[LangtextRTFFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string LangtextRTFValue
		{
			get
			{
				return GetString(LangtextRTFFieldID);
			}
		}
		
		/// <summary>
		/// Plain int? column; no price column in this class is divided or scaled by it.
		/// </summary>
		public int? Preiseinheit
		{
			get
			{
				return GetNullableInt32(PreiseinheitFieldID);
			}
			set
			{
				this[PreiseinheitFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int PreiseinheitValue
		{
			get
			{
				return GetInt32(PreiseinheitFieldID);
			}
		}
		
		/// <summary>
		/// Flag column written as -1 or 0, like the other bool properties.
		/// </summary>
		public bool IstErledigt
		{
			get
			{
				return Convert.ToBoolean(GetInt16(IstErledigtFieldID));
			}
			set
			{
				if (value) { this[IstErledigtFieldID] = (short)-1; }
				else { this[IstErledigtFieldID] = (short)0; }
			}
		}
		
		public bool Seitenumbruch
		{
			get
			{
				return Convert.ToBoolean(GetInt16(SeitenumbruchFieldID));
			}
			set
			{
				if (value) { this[SeitenumbruchFieldID] = (short)-1; }
				else { this[SeitenumbruchFieldID] = (short)0; }
			}
		}
		
		/// <summary>
		/// Provisionsfaehig, Provisionssatz and Provision are not linked: clearing this flag does
		/// not zero Provision, and setting Provisionssatz does not compute Provision.
		/// </summary>
		public bool Provisionsfaehig
		{
			get
			{
				return Convert.ToBoolean(GetInt16(ProvisionsfaehigFieldID));
			}
			set
			{
				if (value) { this[ProvisionsfaehigFieldID] = (short)-1; }
				else { this[ProvisionsfaehigFieldID] = (short)0; }
			}
		}
		
		public decimal? Provisionssatz
		{
			get
			{
				return GetNullableDecimal(ProvisionssatzFieldID);
			}
			set
			{
				this[ProvisionssatzFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal ProvisionssatzValue
		{
			get
			{
				return GetDecimal(ProvisionssatzFieldID);
			}
		}
		
		public decimal? Provision
		{
			get
			{
				return GetNullableDecimal(ProvisionFieldID);
			}
			set
			{
				this[ProvisionFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal ProvisionValue
		{
			get
			{
				return GetDecimal(ProvisionFieldID);
			}
		}
		
		/// <summary>
		/// Kept as a nullable short rather than a bool flag, so values other than 0 and -1 keep
		/// their number when read.
		/// </summary>
		public short? Chargenpflicht
		{
			get
			{
				return GetNullableInt16(ChargenpflichtFieldID);
			}
			set
			{
				this[ChargenpflichtFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short ChargenpflichtValue
		{
			get
			{
				return GetInt16(ChargenpflichtFieldID);
			}
		}
		
		/// <summary>
		/// Einzelgewicht and Gesamtgewicht are both stored, and Gesamtgewicht is not derived from
		/// Einzelgewicht and Menge here.
		/// </summary>
		public decimal? Einzelgewicht
		{
			get
			{
				return GetNullableDecimal(EinzelgewichtFieldID);
			}
			set
			{
				this[EinzelgewichtFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal EinzelgewichtValue
		{
			get
			{
				return GetDecimal(EinzelgewichtFieldID);
			}
		}
		
		public decimal? Gesamtgewicht
		{
			get
			{
				return GetNullableDecimal(GesamtgewichtFieldID);
			}
			set
			{
				this[GesamtgewichtFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal GesamtgewichtValue
		{
			get
			{
				return GetDecimal(GesamtgewichtFieldID);
			}
		}
		
		public string MengeGPEinheit
		{
			get
			{
				return GetNullableString(MengeGPEinheitFieldID);
			}
			set
			{
				this[MengeGPEinheitFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string MengeGPEinheitValue
		{
			get
			{
				return GetString(MengeGPEinheitFieldID);
			}
		}
		
		/// <summary>
		/// MengeGPUmrechnung and GrundpreisBasis are stored decimals; no base price is computed
		/// from Einzelpreis with them in this class.
		/// </summary>
		public decimal? MengeGPUmrechnung
		{
			get
			{
				return GetNullableDecimal(MengeGPUmrechnungFieldID);
			}
			set
			{
				this[MengeGPUmrechnungFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MengeGPUmrechnungValue
		{
			get
			{
				return GetDecimal(MengeGPUmrechnungFieldID);
			}
		}
		
		public decimal? GrundpreisBasis
		{
			get
			{
				return GetNullableDecimal(GrundpreisBasisFieldID);
			}
			set
			{
				this[GrundpreisBasisFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal GrundpreisBasisValue
		{
			get
			{
				return GetDecimal(GrundpreisBasisFieldID);
			}
		}
		
		/// <summary>
		/// Flag column; writing it touches only its own field.
		/// </summary>
		public bool IstReserviert
		{
			get
			{
				return Convert.ToBoolean(GetInt16(IstReserviertFieldID));
			}
			set
			{
				if (value) { this[IstReserviertFieldID] = (short)-1; }
				else { this[IstReserviertFieldID] = (short)0; }
			}
		}
		
		/// <summary>
		/// Variantendruck and Artikelart are short? code columns stored as given.
		/// </summary>
		public short? Variantendruck
		{
			get
			{
				return GetNullableInt16(VariantendruckFieldID);
			}
			set
			{
				this[VariantendruckFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short VariantendruckValue
		{
			get
			{
				return GetInt16(VariantendruckFieldID);
			}
		}
		
		public short? Artikelart
		{
			get
			{
				return GetNullableInt16(ArtikelartFieldID);
			}
			set
			{
				this[ArtikelartFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short ArtikelartValue
		{
			get
			{
				return GetInt16(ArtikelartFieldID);
			}
		}
		
		/// <summary>
		/// Plain string column, passed through without parsing.
		/// </summary>
		public string RessourcenRef
		{
			get
			{
				return GetNullableString(RessourcenRefFieldID);
			}
			set
			{
				this[RessourcenRefFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string RessourcenRefValue
		{
			get
			{
				return GetString(RessourcenRefFieldID);
			}
		}
		
		/// <summary>
		/// BildTan and FibuTanAZ are independent int? columns.
		/// </summary>
		public int? BildTan
		{
			get
			{
				return GetNullableInt32(BildTanFieldID);
			}
			set
			{
				this[BildTanFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int BildTanValue
		{
			get
			{
				return GetInt32(BildTanFieldID);
			}
		}
		
		public int? FibuTanAZ
		{
			get
			{
				return GetNullableInt32(FibuTanAZFieldID);
			}
			set
			{
				this[FibuTanAZFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int FibuTanAZValue
		{
			get
			{
				return GetInt32(FibuTanAZFieldID);
			}
		}
		
		/// <summary>
		/// Flag column; no other column is read or changed when it is set.
		/// </summary>
		public bool Lagerplatzzuordnung
		{
			get
			{
				return Convert.ToBoolean(GetInt16(LagerplatzzuordnungFieldID));
			}
			set
			{
				if (value) { this[LagerplatzzuordnungFieldID] = (short)-1; }
				else { this[LagerplatzzuordnungFieldID] = (short)0; }
			}
		}
		
		/// <summary>
		/// Ordinary int? column. Create, Fetch and Delete neither read nor set it.
		/// </summary>
		public int? SaveStatus
		{
			get
			{
				return GetNullableInt32(SaveStatusFieldID);
			}
			set
			{
				this[SaveStatusFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int SaveStatusValue
		{
			get
			{
				return GetInt32(SaveStatusFieldID);
			}
		}
		
		/// <summary>
		/// ProjektEKBelPosID and AngKalkPosId are int? columns with no lookup of the rows they may
		/// name.
		/// </summary>
		public int? ProjektEKBelPosID
		{
			get
			{
				return GetNullableInt32(ProjektEKBelPosIDFieldID);
			}
			set
			{
				this[ProjektEKBelPosIDFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int ProjektEKBelPosIDValue
		{
			get
			{
				return GetInt32(ProjektEKBelPosIDFieldID);
			}
		}
		
		public int? AngKalkPosId
		{
			get
			{
				return GetNullableInt32(AngKalkPosIdFieldID);
			}
			set
			{
				this[AngKalkPosIdFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int AngKalkPosIdValue
		{
			get
			{
				return GetInt32(AngKalkPosIdFieldID);
			}
		}
		
		public string Kalkulation
		{
			get
			{
				return GetNullableString(KalkulationFieldID);
			}
			set
			{
				this[KalkulationFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KalkulationValue
		{
			get
			{
				return GetString(KalkulationFieldID);
			}
		}
		
		/// <summary>
		/// PKonfigID is a string while PKonfigPosID is int?; the two are stored independently.
		/// </summary>
		public string PKonfigID
		{
			get
			{
				return GetNullableString(PKonfigIDFieldID);
			}
			set
			{
				this[PKonfigIDFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string PKonfigIDValue
		{
			get
			{
				return GetString(PKonfigIDFieldID);
			}
		}
		
		public int? PKonfigPosID
		{
			get
			{
				return GetNullableInt32(PKonfigPosIDFieldID);
			}
			set
			{
				this[PKonfigPosIDFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int PKonfigPosIDValue
		{
			get
			{
				return GetInt32(PKonfigPosIDFieldID);
			}
		}
		
		/// <summary>
		/// Plain int? column, not used by Fetch or Delete to find rows.
		/// </summary>
		public int? UrsprungsID
		{
			get
			{
				return GetNullableInt32(UrsprungsIDFieldID);
			}
			set
			{
				this[UrsprungsIDFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int UrsprungsIDValue
		{
			get
			{
				return GetInt32(UrsprungsIDFieldID);
			}
		}
		
		/// <summary>
		/// ZubehoerKennung is a short? code and ZubehoerID an int?; neither setter touches the
		/// other.
		/// </summary>
		public short? ZubehoerKennung
		{
			get
			{
				return GetNullableInt16(ZubehoerKennungFieldID);
			}
			set
			{
				this[ZubehoerKennungFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short ZubehoerKennungValue
		{
			get
			{
				return GetInt16(ZubehoerKennungFieldID);
			}
		}
		
		/// <summary>
		/// ZubehoerText, ZubehoerTextHTML and ZubehoerTextRTF follow the same independent
		/// three-format layout as Dimensionstext.
		/// </summary>
		public string ZubehoerText
		{
			get
			{
				return GetNullableString(ZubehoerTextFieldID);
			}
			set
			{
				this[ZubehoerTextFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ZubehoerTextValue
		{
			get
			{
				return GetString(ZubehoerTextFieldID);
			}
		}
		
		public string ZubehoerTextHTML
		{
			get
			{
				return GetNullableString(ZubehoerTextHTMLFieldID);
			}
			set
			{
				this[ZubehoerTextHTMLFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ZubehoerTextHTMLValue
		{
			get
			{
				return GetString(ZubehoerTextHTMLFieldID);
			}
		}
		
		public string ZubehoerTextRTF
		{
			get
			{
				return GetNullableString(ZubehoerTextRTFFieldID);
			}
			set
			{
				this[ZubehoerTextRTFFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ZubehoerTextRTFValue
		{
			get
			{
				return GetString(ZubehoerTextRTFFieldID);
			}
		}
		
		public int? ZubehoerID
		{
			get
			{
				return GetNullableInt32(ZubehoerIDFieldID);
			}
			set
			{
				this[ZubehoerIDFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int ZubehoerIDValue
		{
			get
			{
				return GetInt32(ZubehoerIDFieldID);
			}
		}
		
		public string Artikelmemo
		{
			get
			{
				return GetNullableString(ArtikelmemoFieldID);
			}
			set
			{
				this[ArtikelmemoFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ArtikelmemoValue
		{
			get
			{
				return GetString(ArtikelmemoFieldID);
			}
		}
		
		/// <summary>
		/// Flag paired by name with MittlererEK, but set separately from it.
		/// </summary>
		public bool MittlererEKManuell
		{
			get
			{
				return Convert.ToBoolean(GetInt16(MittlererEKManuellFieldID));
			}
			set
			{
				if (value) { this[MittlererEKManuellFieldID] = (short)-1; }
				else { this[MittlererEKManuellFieldID] = (short)0; }
			}
		}
		
		/// <summary>
		/// Einzeleigenmasse and Gesamteigenmasse are both stored decimals, not derived from each
		/// other here.
		/// </summary>
		public decimal? Einzeleigenmasse
		{
			get
			{
				return GetNullableDecimal(EinzeleigenmasseFieldID);
			}
			set
			{
				this[EinzeleigenmasseFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal EinzeleigenmasseValue
		{
			get
			{
				return GetDecimal(EinzeleigenmasseFieldID);
			}
		}
		
		public decimal? Gesamteigenmasse
		{
			get
			{
				return GetNullableDecimal(GesamteigenmasseFieldID);
			}
			set
			{
				this[GesamteigenmasseFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal GesamteigenmasseValue
		{
			get
			{
				return GetDecimal(GesamteigenmasseFieldID);
			}
		}
		
		public short? SCKennzeichen
		{
			get
			{
				return GetNullableInt16(SCKennzeichenFieldID);
			}
			set
			{
				this[SCKennzeichenFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short SCKennzeichenValue
		{
			get
			{
				return GetInt16(SCKennzeichenFieldID);
			}
		}
		
		/// <summary>
		/// Last flag column; like the others, it has no nullable form.
		/// </summary>
		public bool IstSkontierfaehig
		{
			get
			{
				return Convert.ToBoolean(GetInt16(IstSkontierfaehigFieldID));
			}
			set
			{
				if (value) { this[IstSkontierfaehigFieldID] = (short)-1; }
				else { this[IstSkontierfaehigFieldID] = (short)0; }
			}
		}
		
		/// <summary>
		/// The only non-key int column without a nullable form or a ...Value twin. The getter uses
		/// GetInt32 directly, and the setter takes a plain int, so null cannot be assigned through
		/// it.
		/// </summary>
		public int BezugPosition
		{
			get
			{
				return GetInt32(BezugPositionFieldID);
			}
			set
			{
				this[BezugPositionFieldID] = value;
			}
		}
		
		/// <summary>
		/// The only byte-array column, read through GetBytes. It is hidden from binding and
		/// browsing like the ...Value twins, but it also has a setter.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}
		
		/// <summary>
		/// Returns this class's type. A subclass that does not override this would still report
		/// ArchivVKPosItem.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(ArchivVKPosItem);
			}
		}
		
		/// <summary>
		/// Builds a key-only instance and attaches the adapter through the object initializer,
		/// which runs after the constructor has set the three key columns. It does not contact the
		/// adapter or read any stored row.
		/// </summary>
		public static ArchivVKPosItem Create(IEntityAdapter adapter, int aenderungsNr, int belPosID, short mandant)
		{
			return new ArchivVKPosItem(aenderungsNr, belPosID, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Convenience overload that forwards with uncommittedSnapshot set to false.
		/// </summary>
		public static ArchivVKPosItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belPosID, short mandant)
		{
			return Fetch(adapter, aenderungsNr, belPosID, mandant, false);
		}
	    
	    /// <summary>
	    /// Builds the query from the three identifying columns, using the FieldID strings as
	    /// parameter names, and passes it to the list-based overload. For example, (5, 1200, 1,
	    /// false) adds the clauses AenderungsNr 5, BelPosID 1200 and Mandant 1.
	    /// </summary>
	    public static ArchivVKPosItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belPosID, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			// Copies the caller's choice onto the parameter list, so the uncommittedSnapshot flag
			// travels with the clauses to adapter.Fetch.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(AenderungsNrFieldID, aenderungsNr);
			parameters.AddClauseParameter(BelPosIDFieldID, belPosID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
	 
			return Fetch(adapter, parameters);
	    }
	    
		/// <summary>
		/// Every Fetch overload ends here. The adapter builds and returns the instance, so what
		/// comes back when no row matches is decided by adapter.Fetch.
		/// </summary>
		public static ArchivVKPosItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ArchivVKPosItem>(parameters);
		}

		/// <summary>
		/// Deletes by key without loading the row first, and reports success as a bool instead of
		/// returning the adapter's result object.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int aenderungsNr, int belPosID, short mandant)
		{
			// Only the three identifying columns are set on this instance; every other column
			// stays unset before it is handed to TryDelete.
			ArchivVKPosItem key = new ArchivVKPosItem(aenderungsNr, belPosID, mandant);
			// Reduces the adapter's result to its IsSucceeded flag, so callers learn only whether
			// the delete succeeded and not why it failed.
			return adapter.TryDelete(key).IsSucceeded;
		}
		
		/// <summary>
		/// The override body is empty, so no child entity passed in gets any constrained data from
		/// this item.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}		
	}
}
