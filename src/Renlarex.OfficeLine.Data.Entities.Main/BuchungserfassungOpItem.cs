using System;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <seealso cref="BuchungserfassungOpItem"/>
	[Serializable]
	public class BuchungserfassungOpItem : EntityItem
	{
    	#region Public constants
		/// <summary>
		/// The constant of field <c>Tan</c>.
		/// </summary>
		public const string TanFieldID = "Tan";
		/// <summary>
		/// The constant of field <c>OpNr</c>.
		/// </summary>
		public const string OpNrFieldID = "OpNr";
		/// <summary>
		/// The constant of field <c>Mandant</c>.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// The constant of field <c>OpDatum</c>.
		/// </summary>
		public const string OpDatumFieldID = "OpDatum";
		/// <summary>
		/// The constant of field <c>Faelligkeit</c>.
		/// </summary>
		public const string FaelligkeitFieldID = "Faelligkeit";
		/// <summary>
		/// The constant of field <c>SkontoFaelligkeit1</c>.
		/// </summary>
		public const string SkontoFaelligkeit1FieldID = "SkontoFaelligkeit1";
		/// <summary>
		/// The constant of field <c>SkontoFaelligkeit2</c>.
		/// </summary>
		public const string SkontoFaelligkeit2FieldID = "SkontoFaelligkeit2";
		/// <summary>
		/// The constant of field <c>Zahlungskond</c>.
		/// </summary>
		public const string ZahlungskondFieldID = "Zahlungskond";
		/// <summary>
		/// The constant of field <c>Inkassoart</c>.
		/// </summary>
		public const string InkassoartFieldID = "Inkassoart";
		/// <summary>
		/// The constant of field <c>Nettobedingung</c>.
		/// </summary>
		public const string NettobedingungFieldID = "Nettobedingung";
		/// <summary>
		/// The constant of field <c>Skontobedingung1</c>.
		/// </summary>
		public const string Skontobedingung1FieldID = "Skontobedingung1";
		/// <summary>
		/// The constant of field <c>Skontobedingung2</c>.
		/// </summary>
		public const string Skontobedingung2FieldID = "Skontobedingung2";
		/// <summary>
		/// The constant of field <c>Skontoprozent1</c>.
		/// </summary>
		public const string Skontoprozent1FieldID = "Skontoprozent1";
		/// <summary>
		/// The constant of field <c>Skontoprozent2</c>.
		/// </summary>
		public const string Skontoprozent2FieldID = "Skontoprozent2";
		/// <summary>
		/// The constant of field <c>KKGesellschaft</c>.
		/// </summary>
		public const string KKGesellschaftFieldID = "KKGesellschaft";
		/// <summary>
		/// The constant of field <c>KKNummer</c>.
		/// </summary>
		public const string KKNummerFieldID = "KKNummer";
		/// <summary>
		/// The constant of field <c>KKGueltigkeit</c>.
		/// </summary>
		public const string KKGueltigkeitFieldID = "KKGueltigkeit";
		/// <summary>
		/// The constant of field <c>KKInhaber</c>.
		/// </summary>
		public const string KKInhaberFieldID = "KKInhaber";
		/// <summary>
		/// The constant of field <c>KKGenehmigung</c>.
		/// </summary>
		public const string KKGenehmigungFieldID = "KKGenehmigung";
		/// <summary>
		/// The constant of field <c>Azv</c>.
		/// </summary>
		public const string AzvFieldID = "Azv";
		/// <summary>
		/// The constant of field <c>Mahnstufe</c>.
		/// </summary>
		public const string MahnstufeFieldID = "Mahnstufe";
		/// <summary>
		/// The constant of field <c>Vertreter</c>.
		/// </summary>
		public const string VertreterFieldID = "Vertreter";
		/// <summary>
		/// The constant of field <c>Provision</c>.
		/// </summary>
		public const string ProvisionFieldID = "Provision";
		/// <summary>
		/// The constant of field <c>Betrag</c>.
		/// </summary>
		public const string BetragFieldID = "Betrag";
		/// <summary>
		/// The constant of field <c>BetragNichtSkontierfaehig</c>.
		/// </summary>
		public const string BetragNichtSkontierfaehigFieldID = "BetragNichtSkontierfaehig";
		/// <summary>
		/// The constant of field <c>Skonto</c>.
		/// </summary>
		public const string SkontoFieldID = "Skonto";
		/// <summary>
		/// The constant of field <c>Auszifferung</c>.
		/// </summary>
		public const string AuszifferungFieldID = "Auszifferung";
		/// <summary>
		/// The constant of field <c>Memo</c>.
		/// </summary>
		public const string MemoFieldID = "Memo";
		/// <summary>
		/// The constant of field <c>Referenz</c>.
		/// </summary>
		public const string ReferenzFieldID = "Referenz";
		/// <summary>
		/// The constant of field <c>IstAnzahlung</c>.
		/// </summary>
		public const string IstAnzahlungFieldID = "IstAnzahlung";
		/// <summary>
		/// The constant of field <c>Steuercode</c>.
		/// </summary>
		public const string SteuercodeFieldID = "Steuercode";
		/// <summary>
		/// The constant of field <c>Zession</c>.
		/// </summary>
		public const string ZessionFieldID = "Zession";
		/// <summary>
		/// The constant of field <c>ZessionDatum</c>.
		/// </summary>
		public const string ZessionDatumFieldID = "ZessionDatum";
		/// <summary>
		/// The constant of field <c>Zessionar</c>.
		/// </summary>
		public const string ZessionarFieldID = "Zessionar";
		/// <summary>
		/// The constant of field <c>VStVerguetung</c>.
		/// </summary>
		public const string VStVerguetungFieldID = "VStVerguetung";
		/// <summary>
		/// The constant of field <c>MandatsNummer</c>.
		/// </summary>
		public const string MandatsNummerFieldID = "MandatsNummer";
		/// <summary>
		/// The constant of field <c>Timestamp</c>.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors
        /// <summary>
        /// Creates a new instance of BuchungserfassungOpItem.
        /// </summary>
		public BuchungserfassungOpItem() : base() {}
        
		/// <summary>
		/// Creates a new instance of BuchungserfassungOpItem with specified parameters.
		/// </summary>
		/// <param name="tan">
		/// The new value for the property <see cref="BuchungserfassungOpItem.Tan" />.
		/// </param>
		/// <param name="opNr">
		/// The new value for the property <see cref="BuchungserfassungOpItem.OpNr" />.
		/// </param>
		/// <param name="mandant">
		/// The new value for the property <see cref="BuchungserfassungOpItem.Mandant" />.
		/// </param>
		public BuchungserfassungOpItem(Int32 tan, String opNr, Int16 mandant) : base()
		{
			// For properties that don't allow null values.
			Tan = tan;
			// The three key fields are assigned here because they are the only non-nullable ones.
			// Fetch, FindItem and Delete all identify an open item by exactly this triple, so an
			// item built with only two of them can never be matched by the key-based members
			// below.
			OpNr = opNr;
			// Mandant is part of the key, so the same Tan and OpNr may exist once per client
			// without clashing.
			Mandant = mandant;
		}

		/// <summary>
		/// Creates a new instance of BuchungserfassungOpItem as a clone of specified source instance.
		/// </summary>
		/// <param name="source">The BuchungserfassungOpItem to be cloned.</param> 
		public BuchungserfassungOpItem(BuchungserfassungOpItem source) : base()
		{
			// Clone copies every field, including the Tan, OpNr and Mandant key, so the copy
			// addresses the same stored open item as the source. Unlike the Periodik clone, no key
			// field is reset afterwards.
			Clone(source);
		}
		#endregion

		#region Public members
		/// <summary>
		/// Gets or sets the value of the unique property that corresponds to field Tan.
		/// </summary>
		public Int32 Tan { get { return GetInt32(TanFieldID); } set { this[TanFieldID] = value; } }
		/// <summary>
		/// Gets or sets the value of the unique property that corresponds to field OpNr.
		/// </summary>
		public String OpNr { get { return GetString(OpNrFieldID); } set { this[OpNrFieldID] = value; } }
		/// <summary>
		/// Gets or sets the value of the unique property that corresponds to field Mandant.
		/// </summary>
		public Int16 Mandant { get { return GetInt16(MandantFieldID); } set { this[MandantFieldID] = value; } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field OpDatum.
		/// </summary>
		public DateTime? OpDatum { get { return GetNullableDateTime(OpDatumFieldID); } set { this[OpDatumFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field OpDatum.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime OpDatumValue { get { return GetDateTime(OpDatumFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Faelligkeit.
		/// </summary>
		public DateTime? Faelligkeit { get { return GetNullableDateTime(FaelligkeitFieldID); } set { this[FaelligkeitFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field Faelligkeit.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime FaelligkeitValue { get { return GetDateTime(FaelligkeitFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field SkontoFaelligkeit1.
		/// </summary>
		public DateTime? SkontoFaelligkeit1 { get { return GetNullableDateTime(SkontoFaelligkeit1FieldID); } set { this[SkontoFaelligkeit1FieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field SkontoFaelligkeit1.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime SkontoFaelligkeit1Value { get { return GetDateTime(SkontoFaelligkeit1FieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field SkontoFaelligkeit2.
		/// </summary>
		public DateTime? SkontoFaelligkeit2 { get { return GetNullableDateTime(SkontoFaelligkeit2FieldID); } set { this[SkontoFaelligkeit2FieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field SkontoFaelligkeit2.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime SkontoFaelligkeit2Value { get { return GetDateTime(SkontoFaelligkeit2FieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Zahlungskond.
		/// </summary>
		public String Zahlungskond { get { return GetNullableString(ZahlungskondFieldID); } set { this[ZahlungskondFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field Zahlungskond.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String ZahlungskondValue { get { return GetString(ZahlungskondFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Inkassoart.
		/// </summary>
		public String Inkassoart { get { return GetNullableString(InkassoartFieldID); } set { this[InkassoartFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field Inkassoart.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String InkassoartValue { get { return GetString(InkassoartFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Nettobedingung.
		/// </summary>
		public String Nettobedingung { get { return GetNullableString(NettobedingungFieldID); } set { this[NettobedingungFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field Nettobedingung.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String NettobedingungValue { get { return GetString(NettobedingungFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Skontobedingung1.
		/// </summary>
		public String Skontobedingung1 { get { return GetNullableString(Skontobedingung1FieldID); } set { this[Skontobedingung1FieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field Skontobedingung1.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Skontobedingung1Value { get { return GetString(Skontobedingung1FieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Skontobedingung2.
		/// </summary>
		public String Skontobedingung2 { get { return GetNullableString(Skontobedingung2FieldID); } set { this[Skontobedingung2FieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field Skontobedingung2.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Skontobedingung2Value { get { return GetString(Skontobedingung2FieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Skontoprozent1.
		/// </summary>
		public Decimal? Skontoprozent1 { get { return GetNullableDecimal(Skontoprozent1FieldID); } set { this[Skontoprozent1FieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field Skontoprozent1.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal Skontoprozent1Value { get { return GetDecimal(Skontoprozent1FieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Skontoprozent2.
		/// </summary>
		public Decimal? Skontoprozent2 { get { return GetNullableDecimal(Skontoprozent2FieldID); } set { this[Skontoprozent2FieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field Skontoprozent2.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal Skontoprozent2Value { get { return GetDecimal(Skontoprozent2FieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field KKGesellschaft.
		/// </summary>
		public String KKGesellschaft { get { return GetNullableString(KKGesellschaftFieldID); } set { this[KKGesellschaftFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field KKGesellschaft.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String KKGesellschaftValue { get { return GetString(KKGesellschaftFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field KKNummer.
		/// </summary>
		public String KKNummer { get { return GetNullableString(KKNummerFieldID); } set { this[KKNummerFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field KKNummer.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String KKNummerValue { get { return GetString(KKNummerFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field KKGueltigkeit.
		/// </summary>
		public Int16? KKGueltigkeit { get { return GetNullableInt16(KKGueltigkeitFieldID); } set { this[KKGueltigkeitFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field KKGueltigkeit.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int16 KKGueltigkeitValue { get { return GetInt16(KKGueltigkeitFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field KKInhaber.
		/// </summary>
		public String KKInhaber { get { return GetNullableString(KKInhaberFieldID); } set { this[KKInhaberFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field KKInhaber.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String KKInhaberValue { get { return GetString(KKInhaberFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field KKGenehmigung.
		/// </summary>
		public String KKGenehmigung { get { return GetNullableString(KKGenehmigungFieldID); } set { this[KKGenehmigungFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field KKGenehmigung.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String KKGenehmigungValue { get { return GetString(KKGenehmigungFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Azv.
		/// </summary>
		public String Azv { get { return GetNullableString(AzvFieldID); } set { this[AzvFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field Azv.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String AzvValue { get { return GetString(AzvFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Mahnstufe.
		/// </summary>
		public Int16? Mahnstufe { get { return GetNullableInt16(MahnstufeFieldID); } set { this[MahnstufeFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field Mahnstufe.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int16 MahnstufeValue { get { return GetInt16(MahnstufeFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Vertreter.
		/// </summary>
		public String Vertreter { get { return GetNullableString(VertreterFieldID); } set { this[VertreterFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field Vertreter.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String VertreterValue { get { return GetString(VertreterFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Provision.
		/// </summary>
		public Decimal? Provision { get { return GetNullableDecimal(ProvisionFieldID); } set { this[ProvisionFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field Provision.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal ProvisionValue { get { return GetDecimal(ProvisionFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Betrag.
		/// </summary>
		public Decimal? Betrag { get { return GetNullableDecimal(BetragFieldID); } set { this[BetragFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field Betrag.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal BetragValue { get { return GetDecimal(BetragFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field BetragNichtSkontierfaehig.
		/// </summary>
		public Decimal? BetragNichtSkontierfaehig { get { return GetNullableDecimal(BetragNichtSkontierfaehigFieldID); } set { this[BetragNichtSkontierfaehigFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field BetragNichtSkontierfaehig.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal BetragNichtSkontierfaehigValue { get { return GetDecimal(BetragNichtSkontierfaehigFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Skonto.
		/// </summary>
		public Decimal? Skonto { get { return GetNullableDecimal(SkontoFieldID); } set { this[SkontoFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field Skonto.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal SkontoValue { get { return GetDecimal(SkontoFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Auszifferung.
		/// </summary>
		public String Auszifferung { get { return GetNullableString(AuszifferungFieldID); } set { this[AuszifferungFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field Auszifferung.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String AuszifferungValue { get { return GetString(AuszifferungFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Memo.
		/// </summary>
		public String Memo { get { return GetNullableString(MemoFieldID); } set { this[MemoFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field Memo.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String MemoValue { get { return GetString(MemoFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Referenz.
		/// </summary>
		public String Referenz { get { return GetNullableString(ReferenzFieldID); } set { this[ReferenzFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field Referenz.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String ReferenzValue { get { return GetString(ReferenzFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field IstAnzahlung.
		/// </summary>
		public Boolean IstAnzahlung { get { return Convert.ToBoolean(GetInt16(IstAnzahlungFieldID)); } set { this[IstAnzahlungFieldID] = value? (Int16)(-1) : (Int16)(0); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Steuercode.
		/// </summary>
		public Int16? Steuercode { get { return GetNullableInt16(SteuercodeFieldID); } set { this[SteuercodeFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field Steuercode.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int16 SteuercodeValue { get { return GetInt16(SteuercodeFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Zession.
		/// </summary>
		public Int16 Zession { get { return GetInt16(ZessionFieldID); } set { this[ZessionFieldID] = value; } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field ZessionDatum.
		/// </summary>
		public DateTime? ZessionDatum { get { return GetNullableDateTime(ZessionDatumFieldID); } set { this[ZessionDatumFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field ZessionDatum.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime ZessionDatumValue { get { return GetDateTime(ZessionDatumFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Zessionar.
		/// </summary>
		public String Zessionar { get { return GetNullableString(ZessionarFieldID); } set { this[ZessionarFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field Zessionar.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String ZessionarValue { get { return GetString(ZessionarFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field VStVerguetung.
		/// </summary>
		public String VStVerguetung { get { return GetNullableString(VStVerguetungFieldID); } set { this[VStVerguetungFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field VStVerguetung.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String VStVerguetungValue { get { return GetString(VStVerguetungFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field MandatsNummer.
		/// </summary>
		public String MandatsNummer { get { return GetNullableString(MandatsNummerFieldID); } set { this[MandatsNummerFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field MandatsNummer.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String MandatsNummerValue { get { return GetString(MandatsNummerFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Timestamp.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Byte[] Timestamp { get { return GetBytes(TimestampFieldID); } set { this[TimestampFieldID] = value; } }
		#endregion
		#region Public static methods

        /// <summary>
        /// Gets the type of this entity item.
        /// </summary>
        public override Type EntityType { get { return typeof(BuchungserfassungOpItem); } }

		/// <summary>
		/// Creates a new instance of <see cref="BuchungserfassungOpItem" /> attached to specified
		/// <see cref="IEntityAdapter" />.
		/// </summary>
		/// <param name="adapter">
		/// The <see cref="IEntityAdapter" /> used to get services of construction.
		/// </param>
		/// <param name="tan">
		/// The new value for the property <see cref="BuchungserfassungOpItem.Tan" />.
		/// </param>
		/// <param name="opNr">
		/// The new value for the property <see cref="BuchungserfassungOpItem.OpNr" />.
		/// </param>
		/// <param name="mandant">
		/// The new value for the property <see cref="BuchungserfassungOpItem.Mandant" />.
		/// </param>
		/// <returns>The new instance of <see cref="BuchungserfassungOpItem" />.</returns>
		public static BuchungserfassungOpItem Create(IEntityAdapter adapter, Int32 tan, String opNr, Int16 mandant)
		{
			// Adapter is set by the object initializer, which runs after the constructor has
			// assigned the key. The returned item is therefore already bound to the adapter and
			// carries its full key. The constructor itself never sets an adapter.
			return new BuchungserfassungOpItem(tan, opNr, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Reads an instance of <see cref="BuchungserfassungOpItem" /> from database.
		/// </summary>
		/// <param name="adapter">
		/// The <see cref="IEntityAdapter" /> used to get services of data access.
		/// </param>
		/// <param name="tan">
		/// The value of <see cref="BuchungserfassungOpItem.Tan" /> used to find the entity.
		/// </param>
		/// <param name="opNr">
		/// The value of <see cref="BuchungserfassungOpItem.OpNr" /> used to find the entity.
		/// </param>
		/// <param name="mandant">
		/// The value of <see cref="BuchungserfassungOpItem.Mandant" /> used to find the entity.
		/// </param>
		/// <returns>
		/// The unique instance <see cref="BuchungserfassungOpItem" />, if find by
		/// <c>Tan, OpNr, Mandant</c> is successful; or <c>null</c> if there is no entity matched.
		/// </returns>
		public static BuchungserfassungOpItem Fetch(IEntityAdapter adapter, Int32 tan, String opNr, Int16 mandant)
		{
			// Passing false keeps this overload's reads out of uncommitted snapshot mode. Callers
			// that need that mode must use the overload with the explicit flag.
			return Fetch(adapter, tan, opNr, mandant, false);
		}

		/// <summary>
		/// Reads an instance of <see cref="BuchungserfassungOpItem" /> from database.
		/// </summary>
		/// <param name="adapter">
		/// The <see cref="IEntityAdapter" /> used to get services of data access.
		/// </param>
		/// <param name="tan">
		/// The value of <see cref="BuchungserfassungOpItem.Tan" /> used to find the entity.
		/// </param>
		/// <param name="opNr">
		/// The value of <see cref="BuchungserfassungOpItem.OpNr" /> used to find the entity.
		/// </param>
		/// <param name="mandant">
		/// The value of <see cref="BuchungserfassungOpItem.Mandant" /> used to find the entity.
		/// </param>
		/// <param name="uncommittedSnapshot">
		/// The value that determines how to perform fetch in uncommitted read.
		/// </param>
		/// <returns>
		/// The unique instance <see cref="BuchungserfassungOpItem" />, if find by
		/// <c>Tan, OpNr, Mandant</c> is successful; or <c>null</c> if there is no entity matched.
		/// </returns>
		public static BuchungserfassungOpItem Fetch(IEntityAdapter adapter, Int32 tan, String opNr, Int16 mandant, Boolean uncommittedSnapshot)
		{	
			// UncommittedSnapshot is stored on the parameter list, so it travels with the query
			// into the adapter rather than being a separate argument.
			QueryParameterList parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			// Each clause parameter is keyed by its field ID constant. Renaming a property without
			// keeping its constant breaks this query rather than the compiler.
			parameters.AddClauseParameter(TanFieldID, tan);
			parameters.AddClauseParameter(OpNrFieldID, opNr);
			// All three key parts are added as clauses, so the result is at most the one item
			// documented as unique for this triple.
			parameters.AddClauseParameter(MandantFieldID, mandant);
			// This delegates to the parameter-list overload, so every key-based read ends in the
			// same single adapter call.
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Reads an instance of <see cref="BuchungserfassungOpItem" /> from database.
		/// </summary>
		/// <param name="adapter">
		/// The <see cref="IEntityAdapter" /> used to get services of data access.
		/// </param>
		/// <param name="parameters">
		/// The parameters that determine how to perform fetch.
		/// </param>
		/// <returns>
		/// The unique instance <see cref="BuchungserfassungOpItem" />, if find by the specified
		/// <see cref="QueryParameterList" /> is successful; or <c>null</c> if there is
		/// no entity matched.
		/// </returns>
		public static BuchungserfassungOpItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// This is the only place in the item class that reads from the adapter. The returned
			// value is whatever the adapter yields for the clauses, and is null when nothing
			// matches.
			return adapter.Fetch<BuchungserfassungOpItem>(parameters);
		}

		/// <summary>
		/// Deletes a <see cref="BuchungserfassungOpItem" /> from database.
		/// </summary>
		/// <param name="adapter">
		/// The <see cref="IEntityAdapter" /> used to get services of data access.
		/// </param>
		/// <param name="tan">
		/// The value of <see cref="BuchungserfassungOpItem.Tan" /> used to delete the entity.
		/// </param>
		/// <param name="opNr">
		/// The value of <see cref="BuchungserfassungOpItem.OpNr" /> used to delete the entity.
		/// </param>
		/// <param name="mandant">
		/// The value of <see cref="BuchungserfassungOpItem.Mandant" /> used to delete the entity.
		/// </param>
		/// <returns>
		/// <c>true</c> if a <see cref="BuchungserfassungOpItem" /> with specified <c>Tan, OpNr, Mandant</c> is deleted; otherwise, <c>false</c>.
		/// </returns>
		public static Boolean Delete(IEntityAdapter adapter, Int32 tan, String opNr, Int16 mandant)
		{
			// The item is built only to carry the key: no other field is set and no adapter is
			// attached. Passing a key that does not exist therefore needs no prior fetch.
			BuchungserfassungOpItem target = new BuchungserfassungOpItem(tan, opNr, mandant);
		    // TryDelete reports the outcome through a result object, and only its IsSucceeded flag
		    // is surfaced. Callers get false rather than details when the delete does not go
		    // through.
		    return adapter.TryDelete(target).IsSucceeded;
		}
		#endregion
		
		#region Private members implements abstract EntityItem

		/// <summary>
		/// Updates specified constrained data.
		/// </summary>
		/// <param name="childEntity">
		/// The loaded instance of <see cref="IEntityItem" /> on server.
		/// </param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}

	/// <summary>
	/// A set of <see cref="BuchungserfassungOpItem" /> objects.
	/// </summary>
	[Serializable]
	public class BuchungserfassungOpSet : EntitySet<BuchungserfassungOpItem>
	{
		#region Constructors

        /// <summary>
        /// Creates a new instance of BuchungserfassungOpSet.
        /// </summary>
        public BuchungserfassungOpSet() : base() { }
		#endregion

		#region Public members implements abstract interface IEntitySet implementations

        /// <summary>
        /// Gets the type of the entity set's items.
        /// </summary>
        public override Type EntityType { get { return typeof(BuchungserfassungOpItem); } }
		#endregion

		#region Public static methods
		
		/// <summary>
		/// Reads all instances of <see cref="BuchungserfassungOpItem" /> matched <see cref="BuchungserfassungOpItem.Mandant" />
		/// from database.
		/// </summary>
		/// <param name="adapter">
		/// The <see cref="IEntityAdapter" /> used to get services of data access.
		/// </param>
		/// <param name="mandant">
		/// The value of <see cref="BuchungserfassungOpItem.Mandant" /> which used to find the entities.
		/// </param>
		/// <returns>
		/// A <see cref="BuchungserfassungOpSet" /> which has all found entities.
		/// </returns>
		public static BuchungserfassungOpSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			// The set read defaults to no uncommitted snapshot, the same as the single-item Fetch.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Reads all instances of <see cref="BuchungserfassungOpItem" /> matched <see cref="BuchungserfassungOpItem.Mandant" />
		/// from database.
		/// </summary>
		/// <param name="adapter">
		/// The <see cref="IEntityAdapter" /> used to get services of data access.
		/// </param>
		/// <param name="mandant">
		/// The value of <see cref="BuchungserfassungOpItem.Mandant" /> which used to find the entities.
		/// </param>
		/// <param name="uncommittedSnapshot">
		/// The value that determines how to perform fetch in uncommitted read.
		/// </param>
		/// <returns>
		/// A <see cref="BuchungserfassungOpSet" /> which has all found entities.
		/// </returns>
		public static BuchungserfassungOpSet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot)
		{	
			// The parameter list is created fresh for each call, so the snapshot flag of one read
			// never leaks into another.
			QueryParameterList parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			// Only Mandant is used as a clause here, so the result holds every open item of that
			// client across all Tan values. The size of the set grows with the client's data.
			parameters.AddClauseParameter(BuchungserfassungOpItem.MandantFieldID, mandant);

			// This delegates to the parameter-list overload, so filtering by client and any custom
			// query share one read path.
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Reads all instances of <see cref="BuchungserfassungOpItem" /> from database.
		/// </summary>
		/// <param name="adapter">
		/// The <see cref="IEntityAdapter" /> used to get services of data access.
		/// </param>
		/// <param name="parameters">
		/// The parameters that determine how to perform fetch.
		/// </param>
		/// <returns>
		/// A <see cref="BuchungserfassungOpSet" /> which has all found entities.
		/// </returns>
		public static BuchungserfassungOpSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter fills and returns the whole set in one call. Any filtering beyond the
			// clauses has to happen afterwards, for example through FindItem.
			return adapter.Fetch<BuchungserfassungOpSet>(parameters);
		}
		#endregion

		#region Public instance methods

		/// <summary>
		/// Returns the item which category that has <see cref="BuchungserfassungOpItem.Tan" /> <c>==</c>
		/// <paramref name="tan" />, <see cref="BuchungserfassungOpItem.OpNr" /> <c>==</c>
		/// <paramref name="opNr" />, <see cref="BuchungserfassungOpItem.Mandant" /> <c>==</c>
		/// <paramref name="mandant" />.
		/// </summary>
		/// <param name="tan">
		/// The value to compare with <see cref="BuchungserfassungOpItem.Tan" /> to find the object.
		/// </param>
		/// <param name="opNr">
		/// The value to compare with <see cref="BuchungserfassungOpItem.OpNr" /> to find the object.
		/// </param>
		/// <param name="mandant">
		/// The value to compare with <see cref="BuchungserfassungOpItem.Mandant" /> to find the object.
		/// </param>
		/// <returns>
		/// The instance of <see cref="BuchungserfassungOpItem" /> if found; or <c>null</c> if there
		/// is no match.
		/// </returns>
		public BuchungserfassungOpItem FindItem(Int32 tan, String opNr, Int16 mandant)
		{
			// FindItem searches only the items already held in this set; it does not query the
			// database. An item deleted or added elsewhere after the fetch is not reflected.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals(BuchungserfassungOpItem.TanFieldID, tan);
			predicates.AddEquals(BuchungserfassungOpItem.OpNrFieldID, opNr);
			// Mandant is compared too, even though a set fetched by client holds a single client.
			// A set built from custom parameters may mix clients.
			predicates.AddEquals(BuchungserfassungOpItem.MandantFieldID, mandant);
		
			// FindFirst returns the first item that matches all three predicates, or null if none
			// does. If the set ever holds the same key twice, only the earlier item is returned.
			return FindFirst(predicates);
		}
		#endregion

		#region Public static methods

		/// <summary>
		/// Reads all instances of <see cref="BuchungserfassungOpItem" /> matched <see cref="BuchungserfassungOpItem.Tan" />, <see cref="BuchungserfassungOpItem.Mandant" />
		/// from database.
		/// </summary>
		/// <param name="adapter">
		/// The <see cref="IEntityAdapter" /> used to get services of data access.
		/// </param>
		/// <param name="tan">
		/// The value of <see cref="BuchungserfassungOpItem.Tan" /> which used to find the entities.
		/// </param>
		/// <param name="mandant">
		/// The value of <see cref="BuchungserfassungOpItem.Mandant" /> which used to find the entities.
		/// </param>
		/// <param name="uncommittedSnapshot">
		/// The value that determines how to perform fetch in uncommitted read.
		/// </param>
		/// <returns>
		/// A <see cref="BuchungserfassungOpSet" /> which has all found entities.
		/// </returns>
		public static BuchungserfassungOpSet Fetch(IEntityAdapter adapter, Int32 tan, Int16 mandant, Boolean uncommittedSnapshot)
		{	
			// This overload has no flag-less twin, so callers must always decide about uncommitted
			// snapshot reads explicitly.
			QueryParameterList parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter(BuchungserfassungOpItem.TanFieldID, tan);
			// Tan and Mandant narrow the result to the open items of one Tan within one client.
			// OpNr is left open, so the set may hold several items.
			parameters.AddClauseParameter(BuchungserfassungOpItem.MandantFieldID, mandant);
									
			// This delegates to the same parameter-list read as the other set queries.
			return Fetch(adapter, parameters);
		}
		#endregion
	}
}
