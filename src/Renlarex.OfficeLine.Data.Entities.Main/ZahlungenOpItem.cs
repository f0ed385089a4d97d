using System;
using System.ComponentModel;
using Renlarex.Core.Logging;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region ZahlungenOpItem
	/// <summary>
	/// <para>Represents an entity of the 'ZahlungenOP' data model.</para>
	/// <para></para>
	/// </summary>
	[Serializable]
	public class ZahlungenOpItem : EntityItem
	{
		#region Properties
		/// <summary>
		/// <para>Identifies the 'Tan' field.</para>
		/// </summary>
		public const string TanFieldID = "Tan";
		/// <summary>
		/// <para>Identifies the 'KtoKo' field.</para>
		/// </summary>
		public const string KtoKoFieldID = "KtoKo";
		/// <summary>
		/// <para>Identifies the 'OpNr' field.</para>
		/// </summary>
		public const string OpNrFieldID = "OpNr";
		/// <summary>
		/// <para>Identifies the 'Mandant' field.</para>
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// <para>Identifies the 'KtoArt' field.</para>
		/// </summary>
		public const string KtoArtFieldID = "KtoArt";
		/// <summary>
		/// <para>Identifies the 'Vorzeichentausch' field.</para>
		/// </summary>
		public const string VorzeichentauschFieldID = "Vorzeichentausch";
		/// <summary>
		/// <para>Identifies the 'Zahlbetrag' field.</para>
		/// </summary>
		public const string ZahlbetragFieldID = "Zahlbetrag";
		/// <summary>
		/// <para>Identifies the 'Skontobetrag' field.</para>
		/// </summary>
		public const string SkontobetragFieldID = "Skontobetrag";
		/// <summary>
		/// <para>Identifies the 'Rechnungsbetrag' field.</para>
		/// </summary>
		public const string RechnungsbetragFieldID = "Rechnungsbetrag";
		/// <summary>
		/// <para>Identifies the 'OpDatum' field.</para>
		/// </summary>
		public const string OpDatumFieldID = "OpDatum";
		/// <summary>
		/// <para>Identifies the 'Faelligkeit' field.</para>
		/// </summary>
		public const string FaelligkeitFieldID = "Faelligkeit";
		/// <summary>
		/// <para>Identifies the 'SkontoFaelligkeit1' field.</para>
		/// </summary>
		public const string SkontoFaelligkeit1FieldID = "SkontoFaelligkeit1";
		/// <summary>
		/// <para>Identifies the 'SkontoFaelligkeit2' field.</para>
		/// </summary>
		public const string SkontoFaelligkeit2FieldID = "SkontoFaelligkeit2";
		/// <summary>
		/// <para>Identifies the 'Zahlungskond' field.</para>
		/// </summary>
		public const string ZahlungskondFieldID = "Zahlungskond";
		/// <summary>
		/// <para>Identifies the 'Inkassoart' field.</para>
		/// </summary>
		public const string InkassoartFieldID = "Inkassoart";
		/// <summary>
		/// <para>Identifies the 'Nettobedingung' field.</para>
		/// </summary>
		public const string NettobedingungFieldID = "Nettobedingung";
		/// <summary>
		/// <para>Identifies the 'Skontobedingung1' field.</para>
		/// </summary>
		public const string Skontobedingung1FieldID = "Skontobedingung1";
		/// <summary>
		/// <para>Identifies the 'Skontobedingung2' field.</para>
		/// </summary>
		public const string Skontobedingung2FieldID = "Skontobedingung2";
		/// <summary>
		/// <para>Identifies the 'Skontoprozent1' field.</para>
		/// </summary>
		public const string Skontoprozent1FieldID = "Skontoprozent1";
		/// <summary>
		/// <para>Identifies the 'Skontoprozent2' field.</para>
		/// </summary>
		public const string Skontoprozent2FieldID = "Skontoprozent2";
		/// <summary>
		/// <para>Identifies the 'KKGesellschaft' field.</para>
		/// </summary>
		public const string KKGesellschaftFieldID = "KKGesellschaft";
		/// <summary>
		/// <para>Identifies the 'KKNummer' field.</para>
		/// </summary>
		public const string KKNummerFieldID = "KKNummer";
		/// <summary>
		/// <para>Identifies the 'KKGueltigkeit' field.</para>
		/// </summary>
		public const string KKGueltigkeitFieldID = "KKGueltigkeit";
		/// <summary>
		/// <para>Identifies the 'KKInhaber' field.</para>
		/// </summary>
		public const string KKInhaberFieldID = "KKInhaber";
		/// <summary>
		/// <para>Identifies the 'KKGenehmigung' field.</para>
		/// </summary>
		public const string KKGenehmigungFieldID = "KKGenehmigung";
		/// <summary>
		/// <para>Identifies the 'Azv' field.</para>
		/// </summary>
		public const string AzvFieldID = "Azv";
		/// <summary>
		/// <para>Identifies the 'Mahnstufe' field.</para>
		/// </summary>
		public const string MahnstufeFieldID = "Mahnstufe";
		/// <summary>
		/// <para>Identifies the 'Vertreter' field.</para>
		/// </summary>
		public const string VertreterFieldID = "Vertreter";
		/// <summary>
		/// <para>Identifies the 'Referenz' field.</para>
		/// </summary>
		public const string ReferenzFieldID = "Referenz";
		/// <summary>
		/// <para>Identifies the 'Anzahlung' field.</para>
		/// </summary>
		public const string AnzahlungFieldID = "Anzahlung";
		/// <summary>
		/// <para>Identifies the 'Steuercode' field.</para>
		/// </summary>
		public const string SteuercodeFieldID = "Steuercode";
		/// <summary>
		/// <para>Identifies the 'Zession' field.</para>
		/// </summary>
		public const string ZessionFieldID = "Zession";
		/// <summary>
		/// <para>Identifies the 'ZessionDatum' field.</para>
		/// </summary>
		public const string ZessionDatumFieldID = "ZessionDatum";
		/// <summary>
		/// <para>Identifies the 'Zessionar' field.</para>
		/// </summary>
		public const string ZessionarFieldID = "Zessionar";
		/// <summary>
		/// <para>Identifies the 'TmpAdresse' field.</para>
		/// </summary>
		public const string TmpAdresseFieldID = "TmpAdresse";
		/// <summary>
		/// <para>Identifies the 'TmpWkz' field.</para>
		/// </summary>
		public const string TmpWkzFieldID = "TmpWkz";
		/// <summary>
		/// <para>Identifies the 'TmpGruppe' field.</para>
		/// </summary>
		public const string TmpGruppeFieldID = "TmpGruppe";
		/// <summary>
		/// <para>Identifies the 'Journal' field.</para>
		/// </summary>
		public const string JournalFieldID = "Journal";
		/// <summary>
		/// <para>Identifies the 'TmpSchluessel' field.</para>
		/// </summary>
		public const string TmpSchluesselFieldID = "TmpSchluessel";
		/// <summary>
		/// <para>Identifies the 'MandatsNummer' field.</para>
		/// </summary>
		public const string MandatsNummerFieldID = "MandatsNummer";
		/// <summary>
		/// <para>Identifies the 'SRechnungNichtSkontierfaehig' field.</para>
		/// </summary>
		public const string SRechnungNichtSkontierfaehigFieldID = "SRechnungNichtSkontierfaehig";
		/// <summary>
		/// <para>Identifies the 'SZahlung' field.</para>
		/// </summary>
		public const string SZahlungFieldID = "SZahlung";
		/// <summary>
		/// <para>Identifies the 'SSkonto' field.</para>
		/// </summary>
		public const string SSkontoFieldID = "SSkonto";
		/// <summary>
		/// <para>Identifies the 'Timestamp' field.</para>
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion
		#region Construction

		/// <summary>
		/// <para>Constructs an empty entity.</para>
		/// </summary>
		public ZahlungenOpItem()
		{
		}
		/// <summary>
		/// <para>Constructs an entity using the specified parameters.</para>
		/// </summary>
		/// <param name="tan">As <see cref="int">Int32</see>, specifies the initial value of the 'Tan' property.</param>
		/// <param name="ktoKo">As <see cref="string">String</see>, specifies the initial value of the 'KtoKo' property.</param>
		/// <param name="opNr">As <see cref="string">String</see>, specifies the initial value of the 'OpNr' property.</param>
		/// <param name="mandant">As <see cref="short">Int16</see>, specifies the initial value of the 'Mandant' property.</param>
		public ZahlungenOpItem(int tan, string ktoKo, string opNr, short mandant)
		{
			// These four values form the primary key used by Fetch, Delete and
			// ZahlungenOpSet.FindItem.
			Tan = tan;
			KtoKo = ktoKo;
			OpNr = opNr;
			Mandant = mandant;
		}

		/// <summary>
		/// <para>Constructs an entity by copying from the specified template item.</para>
		/// </summary>
		/// <param name="source">As <see cref="ZahlungenOpItem"/>, specifies the entity that should serve as template for constructing the new instance.</param>
		public ZahlungenOpItem(ZahlungenOpItem source)
		{
			// Every field is copied from the source, including Tan, KtoKo, OpNr and Mandant. The
			// copy therefore carries the same primary key as its source. ZahlungenStapelItem
			// differs here: its copy constructor resets its key field afterwards.
			base.Clone(source);
		}
		#endregion
		#region Entity Item Properties

		/// <summary>
		/// <para>Sets or returns the 'Tan' field's value.</para>
		/// <para></para>
		/// </summary>
		public int Tan {
			get { return GetInt32(TanFieldID); }
			set { this[TanFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'KtoKo' field's value.</para>
		/// <para></para>
		/// </summary>
		public string KtoKo {
			get { return GetString(KtoKoFieldID); }
			set { this[KtoKoFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'OpNr' field's value.</para>
		/// <para></para>
		/// </summary>
		public string OpNr {
			get { return GetString(OpNrFieldID); }
			set { this[OpNrFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'Mandant' field's value.</para>
		/// <para></para>
		/// </summary>
		public short Mandant {
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'KtoArt' field's value.</para>
		/// <para></para>
		/// </summary>
		public string KtoArt {
			// A null here means the field holds no value. KtoArtValue is the non-null variant for
			// data binding.
			get { return GetNullableString(KtoArtFieldID); }
			set { this[KtoArtFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'KtoArt' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KtoArtValue {
			// Bound controls read this getter, which never yields null. It cannot tell an empty
			// field apart from a stored value, so business logic should read KtoArt instead.
			get { return GetString(KtoArtFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'Vorzeichentausch' field's value.</para>
		/// <para></para>
		/// </summary>
		public bool Vorzeichentausch {
			// The flag is stored as a short. Any nonzero value reads as true, and the setter
			// writes -1 for true and 0 for false. Other code that writes 1 still reads back as
			// true.
			get { return Convert.ToBoolean(GetInt16(VorzeichentauschFieldID)); }
			set {
				// Writing -1 instead of 1 keeps the stored value consistent with the other flag
				// fields of this kind.
				if (value)
					this[VorzeichentauschFieldID] = (short)-1;
				else
					this[VorzeichentauschFieldID] = (short)0;
			}
		}
		/// <summary>
		/// <para>Sets or returns the 'Zahlbetrag' field's value.</para>
		/// <para></para>
		/// </summary>
		public decimal? Zahlbetrag {
			// A null amount means no value is stored. Use ZahlbetragValue only where a non-null
			// number is needed, because it cannot show that absence.
			get { return GetNullableDecimal(ZahlbetragFieldID); }
			set { this[ZahlbetragFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'Zahlbetrag' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal ZahlbetragValue {
			// This getter never yields null, so an unset amount cannot be told apart from a real
			// value. Don't use it in payment arithmetic where null matters.
			get { return GetDecimal(ZahlbetragFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'Skontobetrag' field's value.</para>
		/// <para></para>
		/// </summary>
		public decimal? Skontobetrag {
			get { return GetNullableDecimal(SkontobetragFieldID); }
			set { this[SkontobetragFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'Skontobetrag' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal SkontobetragValue {
			get { return GetDecimal(SkontobetragFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'Rechnungsbetrag' field's value.</para>
		/// <para></para>
		/// </summary>
		public decimal? Rechnungsbetrag {
			get { return GetNullableDecimal(RechnungsbetragFieldID); }
			set { this[RechnungsbetragFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'Rechnungsbetrag' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal RechnungsbetragValue {
			get { return GetDecimal(RechnungsbetragFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'OpDatum' field's value.</para>
		/// <para></para>
		/// </summary>
		public DateTime? OpDatum {
			// Stays null until a date is assigned. OpDatumValue returns a non-null DateTime for
			// binding instead.
			get { return GetNullableDateTime(OpDatumFieldID); }
			set { this[OpDatumFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'OpDatum' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime OpDatumValue {
			get { return GetDateTime(OpDatumFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'Faelligkeit' field's value.</para>
		/// <para></para>
		/// </summary>
		public DateTime? Faelligkeit {
			get { return GetNullableDateTime(FaelligkeitFieldID); }
			set { this[FaelligkeitFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'Faelligkeit' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime FaelligkeitValue {
			get { return GetDateTime(FaelligkeitFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'SkontoFaelligkeit1' field's value.</para>
		/// <para></para>
		/// </summary>
		public DateTime? SkontoFaelligkeit1 {
			get { return GetNullableDateTime(SkontoFaelligkeit1FieldID); }
			set { this[SkontoFaelligkeit1FieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'SkontoFaelligkeit1' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime SkontoFaelligkeit1Value {
			get { return GetDateTime(SkontoFaelligkeit1FieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'SkontoFaelligkeit2' field's value.</para>
		/// <para></para>
		/// </summary>
		public DateTime? SkontoFaelligkeit2 {
			get { return GetNullableDateTime(SkontoFaelligkeit2FieldID); }
			set { this[SkontoFaelligkeit2FieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'SkontoFaelligkeit2' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime SkontoFaelligkeit2Value {
			get { return GetDateTime(SkontoFaelligkeit2FieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'Zahlungskond' field's value.</para>
		/// <para></para>
		/// </summary>
		public string Zahlungskond {
			get { return GetNullableString(ZahlungskondFieldID); }
			set { this[ZahlungskondFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'Zahlungskond' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ZahlungskondValue {
			get { return GetString(ZahlungskondFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'Inkassoart' field's value.</para>
		/// <para></para>
		/// </summary>
		public string Inkassoart {
			get { return GetNullableString(InkassoartFieldID); }
			set { this[InkassoartFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'Inkassoart' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string InkassoartValue {
			get { return GetString(InkassoartFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'Nettobedingung' field's value.</para>
		/// <para></para>
		/// </summary>
		public string Nettobedingung {
			get { return GetNullableString(NettobedingungFieldID); }
			set { this[NettobedingungFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'Nettobedingung' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string NettobedingungValue {
			get { return GetString(NettobedingungFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'Skontobedingung1' field's value.</para>
		/// <para></para>
		/// </summary>
		public string Skontobedingung1 {
			get { return GetNullableString(Skontobedingung1FieldID); }
			set { this[Skontobedingung1FieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'Skontobedingung1' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Skontobedingung1Value {
			get { return GetString(Skontobedingung1FieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'Skontobedingung2' field's value.</para>
		/// <para></para>
		/// </summary>
		public string Skontobedingung2 {
			get { return GetNullableString(Skontobedingung2FieldID); }
			set { this[Skontobedingung2FieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'Skontobedingung2' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Skontobedingung2Value {
			get { return GetString(Skontobedingung2FieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'Skontoprozent1' field's value.</para>
		/// <para></para>
		/// </summary>
		public decimal? Skontoprozent1 {
			get { return GetNullableDecimal(Skontoprozent1FieldID); }
			set { this[Skontoprozent1FieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'Skontoprozent1' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Skontoprozent1Value {
			get { return GetDecimal(Skontoprozent1FieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'Skontoprozent2' field's value.</para>
		/// <para></para>
		/// </summary>
		public decimal? Skontoprozent2 {
			get { return GetNullableDecimal(Skontoprozent2FieldID); }
			set { this[Skontoprozent2FieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'Skontoprozent2' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Skontoprozent2Value {
			get { return GetDecimal(Skontoprozent2FieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'KKGesellschaft' field's value.</para>
		/// <para></para>
		/// </summary>
		public string KKGesellschaft {
			get { return GetNullableString(KKGesellschaftFieldID); }
			set { this[KKGesellschaftFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'KKGesellschaft' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KKGesellschaftValue {
			get { return GetString(KKGesellschaftFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'KKNummer' field's value.</para>
		/// <para></para>
		/// </summary>
		public string KKNummer {
			get { return GetNullableString(KKNummerFieldID); }
			set { this[KKNummerFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'KKNummer' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KKNummerValue {
			get { return GetString(KKNummerFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'KKGueltigkeit' field's value.</para>
		/// <para></para>
		/// </summary>
		public short? KKGueltigkeit {
			get { return GetNullableInt16(KKGueltigkeitFieldID); }
			set { this[KKGueltigkeitFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'KKGueltigkeit' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short KKGueltigkeitValue {
			get { return GetInt16(KKGueltigkeitFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'KKInhaber' field's value.</para>
		/// <para></para>
		/// </summary>
		public string KKInhaber {
			get { return GetNullableString(KKInhaberFieldID); }
			set { this[KKInhaberFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'KKInhaber' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KKInhaberValue {
			get { return GetString(KKInhaberFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'KKGenehmigung' field's value.</para>
		/// <para></para>
		/// </summary>
		public string KKGenehmigung {
			get { return GetNullableString(KKGenehmigungFieldID); }
			set { this[KKGenehmigungFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'KKGenehmigung' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KKGenehmigungValue {
			get { return GetString(KKGenehmigungFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'Azv' field's value.</para>
		/// <para></para>
		/// </summary>
		public string Azv {
			get { return GetNullableString(AzvFieldID); }
			set { this[AzvFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'Azv' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string AzvValue {
			get { return GetString(AzvFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'Mahnstufe' field's value.</para>
		/// <para></para>
		/// </summary>
		public short? Mahnstufe {
			get { return GetNullableInt16(MahnstufeFieldID); }
			set { this[MahnstufeFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'Mahnstufe' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short MahnstufeValue {
			get { return GetInt16(MahnstufeFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'Vertreter' field's value.</para>
		/// <para></para>
		/// </summary>
		public string Vertreter {
			get { return GetNullableString(VertreterFieldID); }
			set { this[VertreterFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'Vertreter' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string VertreterValue {
			get { return GetString(VertreterFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'Referenz' field's value.</para>
		/// <para></para>
		/// </summary>
		public string Referenz {
			get { return GetNullableString(ReferenzFieldID); }
			set { this[ReferenzFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'Referenz' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ReferenzValue {
			get { return GetString(ReferenzFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'Anzahlung' field's value.</para>
		/// <para></para>
		/// </summary>
		public bool Anzahlung {
			// Same short-backed flag as Vorzeichentausch: nonzero reads true, and true is stored
			// as -1.
			get { return Convert.ToBoolean(GetInt16(AnzahlungFieldID)); }
			set {
				if (value)
					this[AnzahlungFieldID] = (short)-1;
				else
					this[AnzahlungFieldID] = (short)0;
			}
		}
		/// <summary>
		/// <para>Sets or returns the 'Steuercode' field's value.</para>
		/// <para></para>
		/// </summary>
		public short? Steuercode {
			get { return GetNullableInt16(SteuercodeFieldID); }
			set { this[SteuercodeFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'Steuercode' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short SteuercodeValue {
			get { return GetInt16(SteuercodeFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'Zession' field's value.</para>
		/// <para></para>
		/// </summary>
		public short Zession {
			// Unlike the other short fields, this one is not nullable and has no Value
			// counterpart.
			get { return GetInt16(ZessionFieldID); }
			set { this[ZessionFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'ZessionDatum' field's value.</para>
		/// <para></para>
		/// </summary>
		public DateTime? ZessionDatum {
			get { return GetNullableDateTime(ZessionDatumFieldID); }
			set { this[ZessionDatumFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'ZessionDatum' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime ZessionDatumValue {
			get { return GetDateTime(ZessionDatumFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'Zessionar' field's value.</para>
		/// <para></para>
		/// </summary>
		public string Zessionar {
			get { return GetNullableString(ZessionarFieldID); }
			set { this[ZessionarFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'Zessionar' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ZessionarValue {
			get { return GetString(ZessionarFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'TmpAdresse' field's value.</para>
		/// <para></para>
		/// </summary>
		public int? TmpAdresse {
			get { return GetNullableInt32(TmpAdresseFieldID); }
			set { this[TmpAdresseFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'TmpAdresse' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int TmpAdresseValue {
			get { return GetInt32(TmpAdresseFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'TmpWkz' field's value.</para>
		/// <para></para>
		/// </summary>
		public string TmpWkz {
			get { return GetNullableString(TmpWkzFieldID); }
			set { this[TmpWkzFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'TmpWkz' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string TmpWkzValue {
			get { return GetString(TmpWkzFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'TmpGruppe' field's value.</para>
		/// <para></para>
		/// </summary>
		public short? TmpGruppe {
			get { return GetNullableInt16(TmpGruppeFieldID); }
			set { this[TmpGruppeFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'TmpGruppe' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short TmpGruppeValue {
			get { return GetInt16(TmpGruppeFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'Journal' field's value.</para>
		/// <para></para>
		/// </summary>
		public short? Journal {
			get { return GetNullableInt16(JournalFieldID); }
			set { this[JournalFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'Journal' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short JournalValue {
			get { return GetInt16(JournalFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'TmpSchluessel' field's value.</para>
		/// <para></para>
		/// </summary>
		public short? TmpSchluessel {
			get { return GetNullableInt16(TmpSchluesselFieldID); }
			set { this[TmpSchluesselFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'TmpSchluessel' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short TmpSchluesselValue {
			get { return GetInt16(TmpSchluesselFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'MandatsNummer' field's value.</para>
		/// <para></para>
		/// </summary>
		public string MandatsNummer {
			get { return GetNullableString(MandatsNummerFieldID); }
			set { this[MandatsNummerFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'MandatsNummer' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string MandatsNummerValue {
			get { return GetString(MandatsNummerFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'SRechnungNichtSkontierfaehig' field's value.</para>
		/// <para></para>
		/// </summary>
		public decimal? SRechnungNichtSkontierfaehig {
			get { return GetNullableDecimal(SRechnungNichtSkontierfaehigFieldID); }
			set { this[SRechnungNichtSkontierfaehigFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'SRechnungNichtSkontierfaehig' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal SRechnungNichtSkontierfaehigValue {
			get { return GetDecimal(SRechnungNichtSkontierfaehigFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'SZahlung' field's value.</para>
		/// <para></para>
		/// </summary>
		public decimal? SZahlung {
			get { return GetNullableDecimal(SZahlungFieldID); }
			set { this[SZahlungFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'SZahlung' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal SZahlungValue {
			get { return GetDecimal(SZahlungFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'SSkonto' field's value.</para>
		/// <para></para>
		/// </summary>
		public decimal? SSkonto {
			get { return GetNullableDecimal(SSkontoFieldID); }
			set { this[SSkontoFieldID] = value; }
		}
		/// <summary>
		/// <para>Sets or returns the 'SSkonto' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal SSkontoValue {
			get { return GetDecimal(SSkontoFieldID); }
		}
		/// <summary>
		/// <para>Sets or returns the 'Timestamp' field's value.</para>
		/// <para></para>
		/// </summary>
		/// <remarks>
		/// <para>Caution: This property is intended for data-bound objects only, and does not return a <see langword="null"/> value.</para>
		/// </remarks>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp {
			// No null-safe variant exists for this field, and the setter accepts any byte array
			// the caller passes.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		/// <summary>
		/// <para>Gets the runtime type of the entity.</para>
		/// </summary>
		public override Type EntityType {
			// Returns the concrete type so the base class and adapter can tell this entity apart
			// from other EntityItem types.
			get { return typeof(ZahlungenOpItem); }
		}

		#endregion
		#region Methods

		/// <summary>
		/// Creates a new instance of the <see cref="ZahlungenOpItem"/> type and associates it to the specified <see cref="IEntityAdapter"/> object.
		/// </summary>
		/// <includetemplatedoc C="XmlTrim"/>
		public static ZahlungenOpItem Create(
			IEntityAdapter adapter, int tan, string ktoKo, string opNr, short mandant)
		{
			// The adapter is attached here, but nothing is written to the data source. The item
			// only holds its key fields until the adapter saves it.
			return new ZahlungenOpItem(tan, ktoKo, opNr, mandant) { Adapter = adapter };
		}
		/// <summary>
		/// Retrieves a single <see cref="ZahlungenOpItem"/> object from the data source related to the specified arguments.
		/// </summary>
		public static ZahlungenOpItem Fetch(
			IEntityAdapter adapter, int tan, string ktoKo, string opNr, short mandant)
		{
			// Defaults to a committed read.
			return Fetch(adapter, tan, ktoKo, opNr, mandant, false);
		}
		/// <summary>
		/// Retrieves a single <see cref="ZahlungenOpItem"/> object from the data source related to the specified arguments.
		/// </summary>
		public static ZahlungenOpItem Fetch(
			IEntityAdapter adapter, int tan, string ktoKo, string opNr, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList qp = new QueryParameterList();
			// The shorter overloads pass false here. Callers only get the uncommitted view when
			// they ask for it through this overload.
			qp.UncommittedSnapshot = uncommittedSnapshot;

			// All four key parts are added as clauses, and together they identify one open-item
			// payment. Leaving any one out would widen the query, and the single-item fetch would
			// then pick from several rows.
			qp.AddClauseParameter(TanFieldID, tan);
			qp.AddClauseParameter(KtoKoFieldID, ktoKo);
			qp.AddClauseParameter(OpNrFieldID, opNr);
			qp.AddClauseParameter(MandantFieldID, mandant);

			return Fetch(adapter, qp);
		}

		/// <summary>
		/// Retrieves a single <see cref="ZahlungenOpItem"/> object from the data source related to the specified arguments.
		/// </summary>
		public static ZahlungenOpItem Fetch(
			IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The caller builds the parameter list, so nothing here checks that it pins down a
			// single row.
			return adapter.Fetch<ZahlungenOpItem>(parameters);
		}
		/// <summary>
		/// <para>Deletes the <see cref="ZahlungenOpItem"/> from the data source associated to the specified <see cref="IEntityAdapter"/> object.</para>
		/// </summary>
		public static bool Delete(
			IEntityAdapter adapter, int tan, string ktoKo, string opNr, short mandant)
		{
			// Only the four key fields are set on this item. Timestamp and all other fields stay
			// unset, so the delete relies on the adapter matching by key alone.
			ZahlungenOpItem item = new ZahlungenOpItem(tan, ktoKo, opNr, mandant);
			// A failed delete is reported as false rather than passed on to the caller, so false
			// covers both "no such row" and any other failure the adapter reports.
			return adapter.TryDelete(item).IsSucceeded;
		}


		#endregion

		#region Miscellaneous
		/// <summary>
		/// Ensures data constraints required by child entities are available within this instance too.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion

	}
	#endregion

}
