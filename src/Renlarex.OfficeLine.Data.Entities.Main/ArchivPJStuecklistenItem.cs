namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;
	
	
	/// <summary>
	/// A strongly typed <see cref="EntityItem" /> descendant that represents a single
	/// instance of the <c>ArchivPJStuecklisten</c> entity.
	/// </summary>
	[System.SerializableAttribute()]
	public class ArchivPJStuecklistenItem : EntityItem
	{
		
		#region Field identifier constants
		
		/// <summary>
		/// Field IDs double as column names: Fetch, FindItem and every property look fields up by
		/// these strings, so renaming one without changing the schema breaks reads and writes. The
		/// first four form the primary key.
		/// </summary>
		public const string AenderungsNrFieldID = "AenderungsNr";
        public const string BelPosStIDFieldID = "BelPosStID";
        public const string ErfassungstypFieldID = "Erfassungstyp";
        public const string MandantFieldID = "Mandant";
        public const string BelPosIDFieldID = "BelPosID";
        public const string BelIDFieldID = "BelID";
        public const string VorPosStIDFieldID = "VorPosStID";
        public const string ReferenzFieldID = "Referenz";
        public const string ArtikelnummerFieldID = "Artikelnummer";
        public const string AuspraegungIDFieldID = "AuspraegungID";
        public const string StuecklistenTypFieldID = "StuecklistenTyp";
        public const string NachweispflichtFieldID = "Nachweispflicht";
        public const string ArtikelgruppeFieldID = "Artikelgruppe";
        public const string HauptartikelgruppeFieldID = "Hauptartikelgruppe";
        public const string VaterartikelgruppeFieldID = "Vaterartikelgruppe";
        public const string Bezeichnung1FieldID = "Bezeichnung1";
        public const string Bezeichnung2FieldID = "Bezeichnung2";
        public const string SteuercodeFieldID = "Steuercode";
        public const string SteuerklasseFieldID = "Steuerklasse";
        public const string ErloescodeFieldID = "Erloescode";
        public const string WareneinsatzcodeFieldID = "Wareneinsatzcode";
        public const string WarenbestandcodeFieldID = "Warenbestandcode";
        public const string SachkontoFieldID = "Sachkonto";
        public const string SachkontoWZFieldID = "SachkontoWZ";
        public const string SachkontoWBFieldID = "SachkontoWB";
        public const string EinzelpreisFieldID = "Einzelpreis";
        public const string EinzelpreisManuellFieldID = "EinzelpreisManuell";
        public const string EinzelpreisNksFieldID = "EinzelpreisNks";
        public const string GesamtpreisFieldID = "Gesamtpreis";
        public const string GesamtpreisInternEWFieldID = "GesamtpreisInternEW";
        public const string RoherloesFieldID = "Roherloes";
        public const string MittlererEKFieldID = "MittlererEK";
        public const string MengeFaktorFieldID = "MengeFaktor";
        public const string MengeBasisFieldID = "MengeBasis";
        public const string MengeBasiseinheitFieldID = "MengeBasiseinheit";
        public const string MengeBasisNKSFieldID = "MengeBasisNKS";
        public const string PreiseinheitFieldID = "Preiseinheit";
        public const string StatistikkennzeichenFieldID = "Statistikkennzeichen";
        public const string ChargenpflichtFieldID = "Chargenpflicht";
        public const string EinzelgewichtFieldID = "Einzelgewicht";
        public const string SortierungFieldID = "Sortierung";
        public const string ArtikelartFieldID = "Artikelart";
        public const string RessourcenRefFieldID = "RessourcenRef";
        public const string LagerplatzzuordnungFieldID = "Lagerplatzzuordnung";
        public const string SaveStatusFieldID = "SaveStatus";
        public const string ProjektEKBelPosIDFieldID = "ProjektEKBelPosID";
        public const string MittlererEKManuellFieldID = "MittlererEKManuell";
        public const string EinzeleigenmasseFieldID = "Einzeleigenmasse";
        public const string TimestampFieldID = "Timestamp";

		#endregion
		
		
		#region Construction, Cloning

		/// <summary>
		/// Initializes a new <see cref="ArchivPJStuecklistenItem" />.
		/// </summary>
		public ArchivPJStuecklistenItem() 
			: base() {}

		/// <summary>
		/// Initializes a new <see cref="ArchivPJStuecklistenItem" /> with the primary key
		/// set to the values supplied.
		/// </summary>
		public ArchivPJStuecklistenItem(int aenderungsNr, int belPosStID, int erfassungstyp, short mandant) 
			: base()
		{
			// All four key parts are set through the properties, so they land in the field store
			// under the same IDs that Fetch and Delete filter on. The order of assignment does not
			// matter.
			AenderungsNr = aenderungsNr;
			BelPosStID = belPosStID;
			Erfassungstyp = erfassungstyp;
			Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new <see cref="ArchivPJStuecklistenItem" /> from the supplied <paramref name="source" />.
		/// </summary>
		public ArchivPJStuecklistenItem(ArchivPJStuecklistenItem source)
			: base()
		{
			// The copy is taken through the base Clone, so every stored field comes across,
			// including the key and Timestamp, not only the typed properties.
			base.Clone(source);
		}
		
		#endregion
		
		#region Field properties
		
		/// <summary>
		/// Gets the value of the <see cref="AenderungsNr" /> field.
		/// </summary>
		public int AenderungsNr
		{
			// Key parts use the non-nullable getters because a row always has them. An item made
			// with the parameterless constructor has no key until these are set.
			get { return GetInt32(AenderungsNrFieldID); }
			set { this[AenderungsNrFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of the <see cref="BelPosStID" /> field.
		/// </summary>
		public int BelPosStID
		{
			get { return GetInt32(BelPosStIDFieldID); }
			set { this[BelPosStIDFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of the <see cref="Erfassungstyp" /> field.
		/// </summary>
		public int Erfassungstyp
		{
			get { return GetInt32(ErfassungstypFieldID); }
			set { this[ErfassungstypFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of the <see cref="Mandant" /> field.
		/// </summary>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of the <see cref="BelPosID" /> field.
		/// </summary>
		public int? BelPosID
		{
			// The nullable getter gives null for a missing or database-null value. The matching
			// ...Value property below reads the same field through the non-nullable getter, so
			// there null does not come back as null.
			get { return GetNullableInt32(BelPosIDFieldID); }
			set { this[BelPosIDFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="BelPosID" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public int BelPosIDValue
		{
			// This raw accessor has no setter. Writes go through BelPosID, so the field always
			// holds either a value or null set by that property.
			get { return GetInt32(BelPosIDFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="BelID" /> field.
		/// </summary>
		public int? BelID
		{
			get { return GetNullableInt32(BelIDFieldID); }
			set { this[BelIDFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="BelID" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public int BelIDValue
		{
			get { return GetInt32(BelIDFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="VorPosStID" /> field.
		/// </summary>
		public int? VorPosStID
		{
			get { return GetNullableInt32(VorPosStIDFieldID); }
			set { this[VorPosStIDFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="VorPosStID" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public int VorPosStIDValue
		{
			get { return GetInt32(VorPosStIDFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="Referenz" /> field.
		/// </summary>
		public int? Referenz
		{
			get { return GetNullableInt32(ReferenzFieldID); }
			set { this[ReferenzFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="Referenz" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public int ReferenzValue
		{
			get { return GetInt32(ReferenzFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="Artikelnummer" /> field.
		/// </summary>
		public string Artikelnummer
		{
			// The string pairs follow the same split: the property goes through GetNullableString,
			// while ArtikelnummerValue uses GetString, which can differ when the stored value is
			// null.
			get { return GetNullableString(ArtikelnummerFieldID); }
			set { this[ArtikelnummerFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="Artikelnummer" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string ArtikelnummerValue
		{
			get { return GetString(ArtikelnummerFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="AuspraegungID" /> field.
		/// </summary>
		public int? AuspraegungID
		{
			get { return GetNullableInt32(AuspraegungIDFieldID); }
			set { this[AuspraegungIDFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="AuspraegungID" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public int AuspraegungIDValue
		{
			get { return GetInt32(AuspraegungIDFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="StuecklistenTyp" /> field.
		/// </summary>
		public short? StuecklistenTyp
		{
			get { return GetNullableInt16(StuecklistenTypFieldID); }
			set { this[StuecklistenTypFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="StuecklistenTyp" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public short StuecklistenTypValue
		{
			get { return GetInt16(StuecklistenTypFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="Nachweispflicht" /> field.
		/// </summary>
		public short? Nachweispflicht
		{
			get { return GetNullableInt16(NachweispflichtFieldID); }
			set { this[NachweispflichtFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="Nachweispflicht" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public short NachweispflichtValue
		{
			get { return GetInt16(NachweispflichtFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="Artikelgruppe" /> field.
		/// </summary>
		public string Artikelgruppe
		{
			get { return GetNullableString(ArtikelgruppeFieldID); }
			set { this[ArtikelgruppeFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="Artikelgruppe" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string ArtikelgruppeValue
		{
			get { return GetString(ArtikelgruppeFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="Hauptartikelgruppe" /> field.
		/// </summary>
		public string Hauptartikelgruppe
		{
			get { return GetNullableString(HauptartikelgruppeFieldID); }
			set { this[HauptartikelgruppeFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="Hauptartikelgruppe" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string HauptartikelgruppeValue
		{
			get { return GetString(HauptartikelgruppeFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="Vaterartikelgruppe" /> field.
		/// </summary>
		public string Vaterartikelgruppe
		{
			get { return GetNullableString(VaterartikelgruppeFieldID); }
			set { this[VaterartikelgruppeFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="Vaterartikelgruppe" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string VaterartikelgruppeValue
		{
			get { return GetString(VaterartikelgruppeFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="Bezeichnung1" /> field.
		/// </summary>
		public string Bezeichnung1
		{
			get { return GetNullableString(Bezeichnung1FieldID); }
			set { this[Bezeichnung1FieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="Bezeichnung1" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string Bezeichnung1Value
		{
			get { return GetString(Bezeichnung1FieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="Bezeichnung2" /> field.
		/// </summary>
		public string Bezeichnung2
		{
			get { return GetNullableString(Bezeichnung2FieldID); }
			set { this[Bezeichnung2FieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="Bezeichnung2" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string Bezeichnung2Value
		{
			get { return GetString(Bezeichnung2FieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="Steuercode" /> field.
		/// </summary>
		public short? Steuercode
		{
			get { return GetNullableInt16(SteuercodeFieldID); }
			set { this[SteuercodeFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="Steuercode" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public short SteuercodeValue
		{
			get { return GetInt16(SteuercodeFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="Steuerklasse" /> field.
		/// </summary>
		public short? Steuerklasse
		{
			get { return GetNullableInt16(SteuerklasseFieldID); }
			set { this[SteuerklasseFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="Steuerklasse" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public short SteuerklasseValue
		{
			get { return GetInt16(SteuerklasseFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="Erloescode" /> field.
		/// </summary>
		public short? Erloescode
		{
			get { return GetNullableInt16(ErloescodeFieldID); }
			set { this[ErloescodeFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="Erloescode" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public short ErloescodeValue
		{
			get { return GetInt16(ErloescodeFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="Wareneinsatzcode" /> field.
		/// </summary>
		public short? Wareneinsatzcode
		{
			get { return GetNullableInt16(WareneinsatzcodeFieldID); }
			set { this[WareneinsatzcodeFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="Wareneinsatzcode" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public short WareneinsatzcodeValue
		{
			get { return GetInt16(WareneinsatzcodeFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="Warenbestandcode" /> field.
		/// </summary>
		public short? Warenbestandcode
		{
			get { return GetNullableInt16(WarenbestandcodeFieldID); }
			set { this[WarenbestandcodeFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="Warenbestandcode" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public short WarenbestandcodeValue
		{
			get { return GetInt16(WarenbestandcodeFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="Sachkonto" /> field.
		/// </summary>
		public string Sachkonto
		{
			get { return GetNullableString(SachkontoFieldID); }
			set { this[SachkontoFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="Sachkonto" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string SachkontoValue
		{
			get { return GetString(SachkontoFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="SachkontoWZ" /> field.
		/// </summary>
		public string SachkontoWZ
		{
			get { return GetNullableString(SachkontoWZFieldID); }
			set { this[SachkontoWZFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="SachkontoWZ" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string SachkontoWZValue
		{
			get { return GetString(SachkontoWZFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="SachkontoWB" /> field.
		/// </summary>
		public string SachkontoWB
		{
			get { return GetNullableString(SachkontoWBFieldID); }
			set { this[SachkontoWBFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="SachkontoWB" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string SachkontoWBValue
		{
			get { return GetString(SachkontoWBFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="Einzelpreis" /> field.
		/// </summary>
		public decimal? Einzelpreis
		{
			get { return GetNullableDecimal(EinzelpreisFieldID); }
			set { this[EinzelpreisFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="Einzelpreis" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public decimal EinzelpreisValue
		{
			get { return GetDecimal(EinzelpreisFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="EinzelpreisManuell" /> field.
		/// </summary>
		public bool EinzelpreisManuell
		{
			// Flag columns are stored as short. Convert.ToBoolean treats any nonzero value as
			// true, so both -1 and 1 read as true and only 0 reads as false.
			get { return System.Convert.ToBoolean(GetInt16(EinzelpreisManuellFieldID)); }
			// True is written as -1 rather than 1. Keep this so values written here match the
			// encoding used for these short flag columns; readers comparing against 1 would miss
			// it.
			set { if (value) {this[EinzelpreisManuellFieldID] = (short)-1;} else {this[EinzelpreisManuellFieldID] = (short)0;} }
		}
		/// <summary>
		/// Gets the value of the <see cref="EinzelpreisNks" /> field.
		/// </summary>
		public short? EinzelpreisNks
		{
			// Nks looks like a count of decimal places for Einzelpreis, but this class never
			// applies it. Rounding, if any, happens elsewhere.
			get { return GetNullableInt16(EinzelpreisNksFieldID); }
			set { this[EinzelpreisNksFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="EinzelpreisNks" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public short EinzelpreisNksValue
		{
			get { return GetInt16(EinzelpreisNksFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="Gesamtpreis" /> field.
		/// </summary>
		public decimal? Gesamtpreis
		{
			get { return GetNullableDecimal(GesamtpreisFieldID); }
			set { this[GesamtpreisFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="Gesamtpreis" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public decimal GesamtpreisValue
		{
			get { return GetDecimal(GesamtpreisFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="GesamtpreisInternEW" /> field.
		/// </summary>
		public decimal? GesamtpreisInternEW
		{
			get { return GetNullableDecimal(GesamtpreisInternEWFieldID); }
			set { this[GesamtpreisInternEWFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="GesamtpreisInternEW" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public decimal GesamtpreisInternEWValue
		{
			get { return GetDecimal(GesamtpreisInternEWFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="Roherloes" /> field.
		/// </summary>
		public decimal? Roherloes
		{
			get { return GetNullableDecimal(RoherloesFieldID); }
			set { this[RoherloesFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="Roherloes" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public decimal RoherloesValue
		{
			get { return GetDecimal(RoherloesFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="MittlererEK" /> field.
		/// </summary>
		public decimal? MittlererEK
		{
			get { return GetNullableDecimal(MittlererEKFieldID); }
			set { this[MittlererEKFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="MittlererEK" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public decimal MittlererEKValue
		{
			get { return GetDecimal(MittlererEKFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="MengeFaktor" /> field.
		/// </summary>
		public decimal? MengeFaktor
		{
			get { return GetNullableDecimal(MengeFaktorFieldID); }
			set { this[MengeFaktorFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="MengeFaktor" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public decimal MengeFaktorValue
		{
			get { return GetDecimal(MengeFaktorFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="MengeBasis" /> field.
		/// </summary>
		public decimal? MengeBasis
		{
			get { return GetNullableDecimal(MengeBasisFieldID); }
			set { this[MengeBasisFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="MengeBasis" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public decimal MengeBasisValue
		{
			get { return GetDecimal(MengeBasisFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="MengeBasiseinheit" /> field.
		/// </summary>
		public string MengeBasiseinheit
		{
			get { return GetNullableString(MengeBasiseinheitFieldID); }
			set { this[MengeBasiseinheitFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="MengeBasiseinheit" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string MengeBasiseinheitValue
		{
			get { return GetString(MengeBasiseinheitFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="MengeBasisNKS" /> field.
		/// </summary>
		public short? MengeBasisNKS
		{
			get { return GetNullableInt16(MengeBasisNKSFieldID); }
			set { this[MengeBasisNKSFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="MengeBasisNKS" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public short MengeBasisNKSValue
		{
			get { return GetInt16(MengeBasisNKSFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="Preiseinheit" /> field.
		/// </summary>
		public int? Preiseinheit
		{
			get { return GetNullableInt32(PreiseinheitFieldID); }
			set { this[PreiseinheitFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="Preiseinheit" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public int PreiseinheitValue
		{
			get { return GetInt32(PreiseinheitFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="Statistikkennzeichen" /> field.
		/// </summary>
		public short? Statistikkennzeichen
		{
			get { return GetNullableInt16(StatistikkennzeichenFieldID); }
			set { this[StatistikkennzeichenFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="Statistikkennzeichen" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public short StatistikkennzeichenValue
		{
			get { return GetInt16(StatistikkennzeichenFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="Chargenpflicht" /> field.
		/// </summary>
		public short? Chargenpflicht
		{
			get { return GetNullableInt16(ChargenpflichtFieldID); }
			set { this[ChargenpflichtFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="Chargenpflicht" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public short ChargenpflichtValue
		{
			get { return GetInt16(ChargenpflichtFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="Einzelgewicht" /> field.
		/// </summary>
		public decimal? Einzelgewicht
		{
			get { return GetNullableDecimal(EinzelgewichtFieldID); }
			set { this[EinzelgewichtFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="Einzelgewicht" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public decimal EinzelgewichtValue
		{
			get { return GetDecimal(EinzelgewichtFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="Sortierung" /> field.
		/// </summary>
		public int? Sortierung
		{
			get { return GetNullableInt32(SortierungFieldID); }
			set { this[SortierungFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="Sortierung" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public int SortierungValue
		{
			get { return GetInt32(SortierungFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="Artikelart" /> field.
		/// </summary>
		public short? Artikelart
		{
			get { return GetNullableInt16(ArtikelartFieldID); }
			set { this[ArtikelartFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="Artikelart" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public short ArtikelartValue
		{
			get { return GetInt16(ArtikelartFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="RessourcenRef" /> field.
		/// </summary>
		public string RessourcenRef
		{
			get { return GetNullableString(RessourcenRefFieldID); }
			set { this[RessourcenRefFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="RessourcenRef" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string RessourcenRefValue
		{
			get { return GetString(RessourcenRefFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="Lagerplatzzuordnung" /> field.
		/// </summary>
		public bool Lagerplatzzuordnung
		{
			// Same short-encoded flag as EinzelpreisManuell: -1 for true, 0 for false, nonzero
			// read as true.
			get { return System.Convert.ToBoolean(GetInt16(LagerplatzzuordnungFieldID)); }
			set { if (value) {this[LagerplatzzuordnungFieldID] = (short)-1;} else {this[LagerplatzzuordnungFieldID] = (short)0;} }
		}
		/// <summary>
		/// Gets the value of the <see cref="SaveStatus" /> field.
		/// </summary>
		public int? SaveStatus
		{
			get { return GetNullableInt32(SaveStatusFieldID); }
			set { this[SaveStatusFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="SaveStatus" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public int SaveStatusValue
		{
			get { return GetInt32(SaveStatusFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="ProjektEKBelPosID" /> field.
		/// </summary>
		public int? ProjektEKBelPosID
		{
			get { return GetNullableInt32(ProjektEKBelPosIDFieldID); }
			set { this[ProjektEKBelPosIDFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="ProjektEKBelPosID" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public int ProjektEKBelPosIDValue
		{
			get { return GetInt32(ProjektEKBelPosIDFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="MittlererEKManuell" /> field.
		/// </summary>
		public bool MittlererEKManuell
		{
			// Same short-encoded flag as EinzelpreisManuell. It is kept apart from MittlererEK,
			// and setting one does not change the other.
			get { return System.Convert.ToBoolean(GetInt16(MittlererEKManuellFieldID)); }
			set { if (value) {this[MittlererEKManuellFieldID] = (short)-1;} else {this[MittlererEKManuellFieldID] = (short)0;} }
		}
		/// <summary>
		/// Gets the value of the <see cref="Einzeleigenmasse" /> field.
		/// </summary>
		public decimal? Einzeleigenmasse
		{
			get { return GetNullableDecimal(EinzeleigenmasseFieldID); }
			set { this[EinzeleigenmasseFieldID] = value; }
		}
		/// <summary>
		/// Gets the internal storage value of the <see cref="Einzeleigenmasse" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public decimal EinzeleigenmasseValue
		{
			get { return GetDecimal(EinzeleigenmasseFieldID); }
		}
		/// <summary>
		/// Gets the value of the <see cref="Timestamp" /> field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			// Timestamp is a byte array and is never treated as a number. It has no nullable/Value
			// pair, and it is hidden from binding and browsing so grids and editors do not show or
			// edit it.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion
		
		#region Inherited properties

		/// <summary>
		/// Gets the <see cref="System.Type" /> object for this entity item class.
		/// </summary>
		public override System.Type EntityType
		{
			// The type returned here must be this class itself. The set's EntityType returns the
			// same type, so both stay in line.
			get { return typeof(Renlarex.OfficeLine.Data.Entities.Main.ArchivPJStuecklistenItem); }
		}
		
		#endregion
		
		#region Static querying methods
		
		/// <summary>
		/// Creates and initializes a new <see cref="ArchivPJStuecklistenItem" /> instance bound to the adapter provided.
		/// </summary>
		public static ArchivPJStuecklistenItem Create(IEntityAdapter adapter, int aenderungsNr, int belPosStID, int erfassungstyp, short mandant)
		{
			// Only the key is filled in and the adapter attached. Nothing is read from or written
			// to the database here; saving is up to the caller.
			return new ArchivPJStuecklistenItem(aenderungsNr,belPosStID,erfassungstyp,mandant) { Adapter = adapter };
		}
		
		/// <summary>
		/// Retrieves an exact match for the primary key values provided.
		/// </summary>
		public static ArchivPJStuecklistenItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belPosStID, int erfassungstyp, short mandant)
		{
			// Defaults to uncommittedSnapshot = false, so by default the read does not ask for an
			// uncommitted snapshot.
			return Fetch(adapter,aenderungsNr,belPosStID,erfassungstyp,mandant,false);
		}
		
		/// <summary>
		/// Retrieves an exact match for the primary key values provided.
		/// </summary>
		public static ArchivPJStuecklistenItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belPosStID, int erfassungstyp, short mandant, bool uncommittedSnapshot)
		{
			// All four key parts go into the filter. Leaving one out could match several rows, and
			// then which one comes back depends on the adapter.
			QueryParameterList filter = new QueryParameterList();
			// The flag is set before the clauses; it travels with the filter to the adapter and
			// does not change which clauses are added.
			filter.UncommittedSnapshot = uncommittedSnapshot;
			filter.AddClauseParameter(ArchivPJStuecklistenItem.AenderungsNrFieldID, aenderungsNr);
			filter.AddClauseParameter(ArchivPJStuecklistenItem.BelPosStIDFieldID, belPosStID);
			filter.AddClauseParameter(ArchivPJStuecklistenItem.ErfassungstypFieldID, erfassungstyp);
			filter.AddClauseParameter(ArchivPJStuecklistenItem.MandantFieldID, mandant);
			return Fetch(adapter, filter);
		}
		
		/// <summary>
		/// Retrieves an entity given the specified constraints.
		/// </summary>
		public static ArchivPJStuecklistenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// What happens when no row matches, whether null or an exception, is decided by
			// adapter.Fetch, not here.
			return adapter.Fetch<ArchivPJStuecklistenItem>(parameters);
		}
		
		/// <summary>
		/// Attempts to remove a matching row from the database, if present.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int aenderungsNr, int belPosStID, int erfassungstyp, short mandant)
		{
			// A throwaway item carrying only the key is enough for the delete. Other fields and
			// Timestamp stay unset, and the item is never bound to the adapter.
			ArchivPJStuecklistenItem tempEntity = new ArchivPJStuecklistenItem(aenderungsNr,belPosStID,erfassungstyp,mandant);
			// Failure comes back as false, not as an exception. A missing row and a failed delete
			// both give false, so the caller cannot tell them apart.
			return adapter.TryDelete(tempEntity).IsSucceeded;
		}
		
		#endregion
		
		#region Abstract class overrides
		
		/// <summary>
		/// Updates the artificial constraints set for this instance.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// This entity has no artificial constraints.
		}
		
		#endregion
		
	}
}
