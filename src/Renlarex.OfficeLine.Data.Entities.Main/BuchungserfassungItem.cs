using System;
using System.ComponentModel;
using System.Data;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents the item of a 'Buchungserfassung' entity.
	/// </summary>
	[Serializable]
	public class BuchungserfassungItem : EntityItem
    {
        /// <summary>
        /// Field ID strings are the keys used with the item indexer and the Get* accessors.
        /// Changing a value breaks reads and writes of that field.
        /// </summary>
        public const String TanFieldID = "Tan";
        public const String MandantFieldID = "Mandant";
        public const String SitzungFieldID = "Sitzung";
        public const String BenutzerFieldID = "Benutzer";
        public const String StatusFieldID = "Status";
        public const String JournalFieldID = "Journal";
        public const String PeriodeFieldID = "Periode";
        public const String BuchungsdatumFieldID = "Buchungsdatum";
        public const String KtoSollFieldID = "KtoSoll";
        public const String KtoSollTypFieldID = "KtoSollTyp";
        public const String KtoSollSammelktoFieldID = "KtoSollSammelkto";
        public const String KtoHabenFieldID = "KtoHaben";
        public const String KtoHabentypFieldID = "KtoHabentyp";
        public const String KtoHabenSammelktoFieldID = "KtoHabenSammelkto";
        public const String AnlagenbuchungFieldID = "Anlagenbuchung";
        public const String BelegdatumFieldID = "Belegdatum";
        public const String BelegnummerFieldID = "Belegnummer";
        public const String BuchungstextFieldID = "Buchungstext";
        public const String BuchungsmemoFieldID = "Buchungsmemo";
        public const String BuchungsbetragFieldID = "Buchungsbetrag";
        public const String BuchungsbetragNichtSkontierfaehigFieldID = "BuchungsbetragNichtSkontierfaehig";
        public const String BuchungswaehrungFieldID = "Buchungswaehrung";
        public const String EigenwaehrungsbetragFieldID = "Eigenwaehrungsbetrag";
        public const String SteuerartFieldID = "Steuerart";
        public const String SteuercodeFieldID = "Steuercode";
        public const String SteuerberechnungFieldID = "Steuerberechnung";
        public const String SteuersatzFieldID = "Steuersatz";
        public const String SteuerbetragFieldID = "Steuerbetrag";
        public const String BuchungsschluesselFieldID = "Buchungsschluessel";
        public const String AdresseFieldID = "Adresse";
        public const String PeriodikFieldID = "Periodik";
        public const String BelegartFieldID = "Belegart";
        public const String GSSchluesselFieldID = "GSSchluessel";
        public const String GSMemoFieldID = "GSMemo";
        public const String JournalAltFieldID = "JournalAlt";
        public const String EULandFieldID = "EULand";
        public const String EUUStIDFieldID = "EUUStID";
        public const String EUDreiecksgeschaeftFieldID = "EUDreiecksgeschaeft";
        public const String AenderungsdatumFieldID = "Aenderungsdatum";
        public const String AbschlussFieldID = "Abschluss";
        public const String SteuernummerFieldID = "Steuernummer";
        public const String AnDatevExportiertFieldID = "AnDatevExportiert";
        public const String TimestampFieldID = "Timestamp";

        /// <summary>
		/// Initializes a new instance of the <see cref="BuchungserfassungItem"/> class.
		/// </summary>
		public BuchungserfassungItem() { }
		
		/// <summary>
		/// Initializes a new instance of the <see cref="BuchungserfassungItem"/> class.
		/// </summary>
		public BuchungserfassungItem(Int32 tan, Int16 mandant)
		{
			// Tan and Mandant together form the primary key, used by Fetch, Delete and the
			// Related* sets.
			this.Tan = tan;
			this.Mandant = mandant;
		}

		/// <summary>
        /// Initializes a new instance of the <see cref="BuchungserfassungItem"/> class.
        /// </summary>
        public BuchungserfassungItem(BuchungserfassungItem source)
        {
 			// The copy takes every field from source, then clears Tan to 0 so the copy does not
 			// share the source's key. Mandant is kept, so the copy stays with the same Mandant.
 			this.Clone(source);
			// Set Primary Key columns empty
            this.Tan = (Int32) 0;
        }

		/// <summary>
		/// Gets or sets the 'Tan' value.
		/// </summary>
		public Int32 Tan
        {
		    get { return this.GetInt32(BuchungserfassungItem.TanFieldID);}
            set { this[BuchungserfassungItem.TanFieldID] = value; }
        }

		/// <summary>
		/// Gets or sets the 'Mandant' value.
		/// </summary>
		public Int16 Mandant
        {
		    get { return this.GetInt16(BuchungserfassungItem.MandantFieldID);}
            set { this[BuchungserfassungItem.MandantFieldID] = value; }
        }

		/// <summary>
		/// Gets or sets the 'Sitzung' value.
		/// </summary>
		public Int32? Sitzung
        {
		    get { return this.GetNullableInt32(BuchungserfassungItem.SitzungFieldID);}
            set { this[BuchungserfassungItem.SitzungFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'Sitzung' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public Int32 SitzungValue
        {
		    // The *Value accessors read the same field as their nullable partner but as a
		    // non-nullable type. Use them only when the field is known to be set; behavior on a
		    // null field depends on the base class getter.
		    get { return this.GetInt32(BuchungserfassungItem.SitzungFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'Benutzer' value.
		/// </summary>
		public String Benutzer
        {
		    // Unlike the other string fields, Benutzer reads through GetString and has no *Value
		    // partner.
		    get { return this.GetString(BuchungserfassungItem.BenutzerFieldID);}
            set { this[BuchungserfassungItem.BenutzerFieldID] = value; }
        }

		/// <summary>
		/// Gets or sets the 'Status' value.
		/// </summary>
		public Int16? Status
        {
		    get { return this.GetNullableInt16(BuchungserfassungItem.StatusFieldID);}
            set { this[BuchungserfassungItem.StatusFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'Status' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public Int16 StatusValue
        {
		    get { return this.GetInt16(BuchungserfassungItem.StatusFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'Journal' value.
		/// </summary>
		public Int16? Journal
        {
		    get { return this.GetNullableInt16(BuchungserfassungItem.JournalFieldID);}
            set { this[BuchungserfassungItem.JournalFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'Journal' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public Int16 JournalValue
        {
		    get { return this.GetInt16(BuchungserfassungItem.JournalFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'Periode' value.
		/// </summary>
		public Int32? Periode
        {
		    get { return this.GetNullableInt32(BuchungserfassungItem.PeriodeFieldID);}
            set { this[BuchungserfassungItem.PeriodeFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'Periode' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public Int32 PeriodeValue
        {
		    get { return this.GetInt32(BuchungserfassungItem.PeriodeFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'Buchungsdatum' value.
		/// </summary>
		public DateTime? Buchungsdatum
        {
		    get { return this.GetNullableDateTime(BuchungserfassungItem.BuchungsdatumFieldID);}
            set { this[BuchungserfassungItem.BuchungsdatumFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'Buchungsdatum' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public DateTime BuchungsdatumValue
        {
		    get { return this.GetDateTime(BuchungserfassungItem.BuchungsdatumFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'KtoSoll' value.
		/// </summary>
		public String KtoSoll
        {
		    // Nullable string fields use GetNullableString here, while the *Value partner uses
		    // GetString. The two can differ for a null field.
		    get { return this.GetNullableString(BuchungserfassungItem.KtoSollFieldID);}
            set { this[BuchungserfassungItem.KtoSollFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'KtoSoll' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public String KtoSollValue
        {
		    get { return this.GetString(BuchungserfassungItem.KtoSollFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'KtoSollTyp' value.
		/// </summary>
		public Int16? KtoSollTyp
        {
		    get { return this.GetNullableInt16(BuchungserfassungItem.KtoSollTypFieldID);}
            set { this[BuchungserfassungItem.KtoSollTypFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'KtoSollTyp' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public Int16 KtoSollTypValue
        {
		    get { return this.GetInt16(BuchungserfassungItem.KtoSollTypFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'KtoSollSammelkto' value.
		/// </summary>
		public Int16? KtoSollSammelkto
        {
		    get { return this.GetNullableInt16(BuchungserfassungItem.KtoSollSammelktoFieldID);}
            set { this[BuchungserfassungItem.KtoSollSammelktoFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'KtoSollSammelkto' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public Int16 KtoSollSammelktoValue
        {
		    get { return this.GetInt16(BuchungserfassungItem.KtoSollSammelktoFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'KtoHaben' value.
		/// </summary>
		public String KtoHaben
        {
		    get { return this.GetNullableString(BuchungserfassungItem.KtoHabenFieldID);}
            set { this[BuchungserfassungItem.KtoHabenFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'KtoHaben' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public String KtoHabenValue
        {
		    get { return this.GetString(BuchungserfassungItem.KtoHabenFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'KtoHabentyp' value.
		/// </summary>
		public Int16? KtoHabentyp
        {
		    get { return this.GetNullableInt16(BuchungserfassungItem.KtoHabentypFieldID);}
            set { this[BuchungserfassungItem.KtoHabentypFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'KtoHabentyp' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public Int16 KtoHabentypValue
        {
		    get { return this.GetInt16(BuchungserfassungItem.KtoHabentypFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'KtoHabenSammelkto' value.
		/// </summary>
		public Int16? KtoHabenSammelkto
        {
		    get { return this.GetNullableInt16(BuchungserfassungItem.KtoHabenSammelktoFieldID);}
            set { this[BuchungserfassungItem.KtoHabenSammelktoFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'KtoHabenSammelkto' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public Int16 KtoHabenSammelktoValue
        {
		    get { return this.GetInt16(BuchungserfassungItem.KtoHabenSammelktoFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'Anlagenbuchung' value.
		/// </summary>
		public Int16? Anlagenbuchung
        {
		    get { return this.GetNullableInt16(BuchungserfassungItem.AnlagenbuchungFieldID);}
            set { this[BuchungserfassungItem.AnlagenbuchungFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'Anlagenbuchung' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public Int16 AnlagenbuchungValue
        {
		    get { return this.GetInt16(BuchungserfassungItem.AnlagenbuchungFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'Belegdatum' value.
		/// </summary>
		public DateTime? Belegdatum
        {
		    get { return this.GetNullableDateTime(BuchungserfassungItem.BelegdatumFieldID);}
            set { this[BuchungserfassungItem.BelegdatumFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'Belegdatum' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public DateTime BelegdatumValue
        {
		    get { return this.GetDateTime(BuchungserfassungItem.BelegdatumFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'Belegnummer' value.
		/// </summary>
		public String Belegnummer
        {
		    get { return this.GetNullableString(BuchungserfassungItem.BelegnummerFieldID);}
            set { this[BuchungserfassungItem.BelegnummerFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'Belegnummer' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public String BelegnummerValue
        {
		    get { return this.GetString(BuchungserfassungItem.BelegnummerFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'Buchungstext' value.
		/// </summary>
		public String Buchungstext
        {
		    get { return this.GetNullableString(BuchungserfassungItem.BuchungstextFieldID);}
            set { this[BuchungserfassungItem.BuchungstextFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'Buchungstext' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public String BuchungstextValue
        {
		    get { return this.GetString(BuchungserfassungItem.BuchungstextFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'Buchungsmemo' value.
		/// </summary>
		public String Buchungsmemo
        {
		    get { return this.GetNullableString(BuchungserfassungItem.BuchungsmemoFieldID);}
            set { this[BuchungserfassungItem.BuchungsmemoFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'Buchungsmemo' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public String BuchungsmemoValue
        {
		    get { return this.GetString(BuchungserfassungItem.BuchungsmemoFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'Buchungsbetrag' value.
		/// </summary>
		public Decimal? Buchungsbetrag
        {
		    get { return this.GetNullableDecimal(BuchungserfassungItem.BuchungsbetragFieldID);}
            set { this[BuchungserfassungItem.BuchungsbetragFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'Buchungsbetrag' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public Decimal BuchungsbetragValue
        {
		    get { return this.GetDecimal(BuchungserfassungItem.BuchungsbetragFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'BuchungsbetragNichtSkontierfaehig' value.
		/// </summary>
		public Decimal? BuchungsbetragNichtSkontierfaehig
        {
		    get { return this.GetNullableDecimal(BuchungserfassungItem.BuchungsbetragNichtSkontierfaehigFieldID);}
            set { this[BuchungserfassungItem.BuchungsbetragNichtSkontierfaehigFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'BuchungsbetragNichtSkontierfaehig' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public Decimal BuchungsbetragNichtSkontierfaehigValue
        {
		    get { return this.GetDecimal(BuchungserfassungItem.BuchungsbetragNichtSkontierfaehigFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'Buchungswaehrung' value.
		/// </summary>
		public String Buchungswaehrung
        {
		    get { return this.GetNullableString(BuchungserfassungItem.BuchungswaehrungFieldID);}
            set { this[BuchungserfassungItem.BuchungswaehrungFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'Buchungswaehrung' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public String BuchungswaehrungValue
        {
		    get { return this.GetString(BuchungserfassungItem.BuchungswaehrungFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'Eigenwaehrungsbetrag' value.
		/// </summary>
		public Decimal? Eigenwaehrungsbetrag
        {
		    get { return this.GetNullableDecimal(BuchungserfassungItem.EigenwaehrungsbetragFieldID);}
            set { this[BuchungserfassungItem.EigenwaehrungsbetragFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'Eigenwaehrungsbetrag' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public Decimal EigenwaehrungsbetragValue
        {
		    get { return this.GetDecimal(BuchungserfassungItem.EigenwaehrungsbetragFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'Steuerart' value.
		/// </summary>
		public String Steuerart
        {
		    get { return this.GetNullableString(BuchungserfassungItem.SteuerartFieldID);}
            set { this[BuchungserfassungItem.SteuerartFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'Steuerart' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public String SteuerartValue
        {
		    get { return this.GetString(BuchungserfassungItem.SteuerartFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'Steuercode' value.
		/// </summary>
		public Int16? Steuercode
        {
		    get { return this.GetNullableInt16(BuchungserfassungItem.SteuercodeFieldID);}
            set { this[BuchungserfassungItem.SteuercodeFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'Steuercode' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public Int16 SteuercodeValue
        {
		    get { return this.GetInt16(BuchungserfassungItem.SteuercodeFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'Steuerberechnung' value.
		/// </summary>
		public Int16? Steuerberechnung
        {
		    get { return this.GetNullableInt16(BuchungserfassungItem.SteuerberechnungFieldID);}
            set { this[BuchungserfassungItem.SteuerberechnungFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'Steuerberechnung' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public Int16 SteuerberechnungValue
        {
		    get { return this.GetInt16(BuchungserfassungItem.SteuerberechnungFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'Steuersatz' value.
		/// </summary>
		public Decimal? Steuersatz
        {
		    get { return this.GetNullableDecimal(BuchungserfassungItem.SteuersatzFieldID);}
            set { this[BuchungserfassungItem.SteuersatzFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'Steuersatz' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public Decimal SteuersatzValue
        {
		    get { return this.GetDecimal(BuchungserfassungItem.SteuersatzFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'Steuerbetrag' value.
		/// </summary>
		public Decimal? Steuerbetrag
        {
		    get { return this.GetNullableDecimal(BuchungserfassungItem.SteuerbetragFieldID);}
            set { this[BuchungserfassungItem.SteuerbetragFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'Steuerbetrag' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public Decimal SteuerbetragValue
        {
		    get { return this.GetDecimal(BuchungserfassungItem.SteuerbetragFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'Buchungsschluessel' value.
		/// </summary>
		public Int32? Buchungsschluessel
        {
		    get { return this.GetNullableInt32(BuchungserfassungItem.BuchungsschluesselFieldID);}
            set { this[BuchungserfassungItem.BuchungsschluesselFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'Buchungsschluessel' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public Int32 BuchungsschluesselValue
        {
		    get { return this.GetInt32(BuchungserfassungItem.BuchungsschluesselFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'Adresse' value.
		/// </summary>
		public Int32? Adresse
        {
		    get { return this.GetNullableInt32(BuchungserfassungItem.AdresseFieldID);}
            set { this[BuchungserfassungItem.AdresseFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'Adresse' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public Int32 AdresseValue
        {
		    get { return this.GetInt32(BuchungserfassungItem.AdresseFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'Periodik' value.
		/// </summary>
		public Int32? Periodik
        {
		    get { return this.GetNullableInt32(BuchungserfassungItem.PeriodikFieldID);}
            set { this[BuchungserfassungItem.PeriodikFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'Periodik' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public Int32 PeriodikValue
        {
		    get { return this.GetInt32(BuchungserfassungItem.PeriodikFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'Belegart' value.
		/// </summary>
		public String Belegart
        {
		    get { return this.GetNullableString(BuchungserfassungItem.BelegartFieldID);}
            set { this[BuchungserfassungItem.BelegartFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'Belegart' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public String BelegartValue
        {
		    get { return this.GetString(BuchungserfassungItem.BelegartFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'GSSchluessel' value.
		/// </summary>
		public Int32? GSSchluessel
        {
		    get { return this.GetNullableInt32(BuchungserfassungItem.GSSchluesselFieldID);}
            set { this[BuchungserfassungItem.GSSchluesselFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'GSSchluessel' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public Int32 GSSchluesselValue
        {
		    get { return this.GetInt32(BuchungserfassungItem.GSSchluesselFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'GSMemo' value.
		/// </summary>
		public String GSMemo
        {
		    get { return this.GetNullableString(BuchungserfassungItem.GSMemoFieldID);}
            set { this[BuchungserfassungItem.GSMemoFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'GSMemo' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public String GSMemoValue
        {
		    get { return this.GetString(BuchungserfassungItem.GSMemoFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'JournalAlt' value.
		/// </summary>
		public Int16? JournalAlt
        {
		    get { return this.GetNullableInt16(BuchungserfassungItem.JournalAltFieldID);}
            set { this[BuchungserfassungItem.JournalAltFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'JournalAlt' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public Int16 JournalAltValue
        {
		    get { return this.GetInt16(BuchungserfassungItem.JournalAltFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'EULand' value.
		/// </summary>
		public String EULand
        {
		    get { return this.GetNullableString(BuchungserfassungItem.EULandFieldID);}
            set { this[BuchungserfassungItem.EULandFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'EULand' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public String EULandValue
        {
		    get { return this.GetString(BuchungserfassungItem.EULandFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'EUUStID' value.
		/// </summary>
		public String EUUStID
        {
		    get { return this.GetNullableString(BuchungserfassungItem.EUUStIDFieldID);}
            set { this[BuchungserfassungItem.EUUStIDFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'EUUStID' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public String EUUStIDValue
        {
		    get { return this.GetString(BuchungserfassungItem.EUUStIDFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'EUDreiecksgeschaeft' value.
		/// </summary>
		public Boolean EUDreiecksgeschaeft
        {
		    // The stored Int16 becomes true for any non-zero value, not only -1. A stored 1
		    // therefore reads as true, but a write of true always stores -1.
		    get { return Convert.ToBoolean(this.GetInt16(BuchungserfassungItem.EUDreiecksgeschaeftFieldID)); }
			set
            {
				if (value)
                {
                	// True is stored as -1 and false as 0, matching the encoding read back by
                	// Convert.ToBoolean above.
                	this[BuchungserfassungItem.EUDreiecksgeschaeftFieldID] =(Int16) (-1);
                }
                else
                {
        			this[BuchungserfassungItem.EUDreiecksgeschaeftFieldID] =(Int16) 0;
				}
            }
        }

		/// <summary>
		/// Gets or sets the 'Aenderungsdatum' value.
		/// </summary>
		public DateTime? Aenderungsdatum
        {
		    get { return this.GetNullableDateTime(BuchungserfassungItem.AenderungsdatumFieldID);}
            set { this[BuchungserfassungItem.AenderungsdatumFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'Aenderungsdatum' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public DateTime AenderungsdatumValue
        {
		    get { return this.GetDateTime(BuchungserfassungItem.AenderungsdatumFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'Abschluss' value.
		/// </summary>
		public Int32? Abschluss
        {
		    get { return this.GetNullableInt32(BuchungserfassungItem.AbschlussFieldID);}
            set { this[BuchungserfassungItem.AbschlussFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'Abschluss' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public Int32 AbschlussValue
        {
		    get { return this.GetInt32(BuchungserfassungItem.AbschlussFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'Steuernummer' value.
		/// </summary>
		public String Steuernummer
        {
		    get { return this.GetNullableString(BuchungserfassungItem.SteuernummerFieldID);}
            set { this[BuchungserfassungItem.SteuernummerFieldID] = value; }
        }
        /// <summary>
        /// Gets the 'Steuernummer' value.
        /// <para>CAUTION: No Nulls value allowed.</para>
        /// </summary>
        [HiddenForDataBinding, Browsable(false)]
		public String SteuernummerValue
        {
		    get { return this.GetString(BuchungserfassungItem.SteuernummerFieldID);}
        }

		/// <summary>
		/// Gets or sets the 'AnDatevExportiert' value.
		/// </summary>
		public Boolean AnDatevExportiert
        {
		    // Same Int16 encoding as EUDreiecksgeschaeft: any non-zero value reads true, and a
		    // write of true stores -1.
		    get { return Convert.ToBoolean(this.GetInt16(BuchungserfassungItem.AnDatevExportiertFieldID)); }
			set
            {
				if (value)
                {
                	// True is stored as -1, so other code that compares this column to 1 would
                	// miss it.
                	this[BuchungserfassungItem.AnDatevExportiertFieldID] =(Int16) (-1);
                }
                else
                {
        			this[BuchungserfassungItem.AnDatevExportiertFieldID] =(Int16) 0;
				}
            }
        }

		/// <summary>
		/// Gets or sets the 'Timestamp' value.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public Byte[] Timestamp
        {
		    // Timestamp holds the row-version bytes read from the store. It is hidden from data
		    // binding, and overwriting it changes which version the adapter compares against on
		    // save.
		    get { return this.GetBytes(BuchungserfassungItem.TimestampFieldID);}
            set { this[BuchungserfassungItem.TimestampFieldID] = value; }
        }

		/// <summary>
		/// Reports this item's concrete type to the base EntityItem.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(BuchungserfassungItem); }
		}

		/// <summary>
		/// TypeContained names the item type this set holds. It must match the child types handled
		/// in UpdateConstrainedData.
		/// </summary>
		[TypeContained(typeof(BuchungserfassungAkzItem))]
		public BuchungserfassungAkzSet RelatedBuchungserfassungAkz
		{
			get
			{
				// The cached child is found by a string key that must match the key used in
				// AddChild below. If the key differs or the cast fails, the lookup returns null
				// and the set is fetched again, dropping its unsaved changes.
				BuchungserfassungAkzSet relatedSet = this.Container.GetChild("RelatedBuchungserfassungAkz") as BuchungserfassungAkzSet;
				if (relatedSet == null)
				{
					relatedSet = this.GetRelatedBuchungserfassungAkz();
					// The set needs Parent set before it is cached. Items added through this set
					// are keyed to this entry through UpdateConstrainedData.
					relatedSet.Parent  = this; //Keep track set belongs to this entityItem
					this.Container.AddChild("RelatedBuchungserfassungAkz", relatedSet);
				}
				return relatedSet;
			}
		}

		/// <summary>
		/// Same caching pattern as RelatedBuchungserfassungAkz, under its own container key.
		/// </summary>
		[TypeContained(typeof(BuchungserfassungOpItem))]
		public BuchungserfassungOpSet RelatedBuchungserfassungOp
		{
			get
			{
				BuchungserfassungOpSet relatedSet = this.Container.GetChild("RelatedBuchungserfassungOp") as BuchungserfassungOpSet;
				if (relatedSet == null)
				{
					relatedSet = this.GetRelatedBuchungserfassungOp();
					relatedSet.Parent  = this; //Keep track set belongs to this entityItem
					this.Container.AddChild("RelatedBuchungserfassungOp", relatedSet);
				}
				return relatedSet;
			}
		}

		/// <summary>
		/// Same caching pattern as RelatedBuchungserfassungAkz, under its own container key.
		/// </summary>
		[TypeContained(typeof(BuchungserfassungSDivItem))]
		public BuchungserfassungSDivSet RelatedBuchungserfassungSDiv
		{
			get
			{
				BuchungserfassungSDivSet relatedSet = this.Container.GetChild("RelatedBuchungserfassungSDiv") as BuchungserfassungSDivSet;
				if (relatedSet == null)
				{
					relatedSet = this.GetRelatedBuchungserfassungSDiv();
					relatedSet.Parent  = this; //Keep track set belongs to this entityItem
					this.Container.AddChild("RelatedBuchungserfassungSDiv", relatedSet);
				}
				return relatedSet;
			}
		}

		/// <summary>
		/// Same caching pattern as RelatedBuchungserfassungAkz, under its own container key.
		/// </summary>
		[TypeContained(typeof(BuchungserfassungTDivItem))]
		public BuchungserfassungTDivSet RelatedBuchungserfassungTDiv
		{
			get
			{
				BuchungserfassungTDivSet relatedSet = this.Container.GetChild("RelatedBuchungserfassungTDiv") as BuchungserfassungTDivSet;
				if (relatedSet == null)
				{
					relatedSet = this.GetRelatedBuchungserfassungTDiv();
					relatedSet.Parent  = this; //Keep track set belongs to this entityItem
					this.Container.AddChild("RelatedBuchungserfassungTDiv", relatedSet);
				}
				return relatedSet;
			}
		}

		#region Static Fetch/Create/Delete Methods

		/// <summary>
		/// Creates a new instance of the <see cref="BuchungserfassungItem"/> class using the given primary key.
		/// </summary>
		public static BuchungserfassungItem Create(IEntityAdapter adapter, Int32 tan, Int16 mandant)
		{
			// The new item only holds the key and the adapter. Nothing is read from or written to
			// the store until the adapter saves it.
			return new BuchungserfassungItem(tan, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches an instance of the <see cref="BuchungserfassungItem"/> item.
		/// </summary>
		public static BuchungserfassungItem Fetch(IEntityAdapter adapter, Int32 tan, Int16 mandant)
		{
			// Reads committed data by default. Use the overload with uncommittedSnapshot true to
			// see uncommitted changes.
			return Fetch(adapter, tan, mandant, false);
		}

		/// <summary>
		/// Fetches an instance of the <see cref="BuchungserfassungItem"/> item.
		/// </summary>
		public static BuchungserfassungItem Fetch(IEntityAdapter adapter, Int32 tan, Int16 mandant, bool uncommittedSnapshot)
		{
			// The entry is found by both Tan and Mandant. The same Tan under another Mandant is a
			// different record.
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(BuchungserfassungItem.TanFieldID, tan);
			parameters.AddClauseParameter(BuchungserfassungItem.MandantFieldID, mandant);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an instance of the <see cref="BuchungserfassungItem"/> item.
		/// </summary>
		public static BuchungserfassungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// What comes back when no row matches is decided by the adapter. This method returns
			// that result unchanged.
			return adapter.Fetch<BuchungserfassungItem>(parameters);
		}

		/// <summary>
		/// Deletes an instance of the BuchungserfassungItem class.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, Int32 tan, Int16 mandant)
		{
			// Only the two key fields are set on this item, so the delete uses the key alone and
			// no Timestamp is sent. It returns false instead of throwing when TryDelete does not
			// succeed.
			var entity = new BuchungserfassungItem(tan, mandant);
			return adapter.TryDelete(entity).IsSucceeded;
		}

		#endregion

		#region Relations Methods

		/// <summary>
		/// Fetches a 'BuchungserfassungAkz' related set.
		/// </summary>
		public BuchungserfassungAkzSet GetRelatedBuchungserfassungAkz()
		{
			// A new entry has no stored rows yet, so an empty set is returned without a database
			// call. Fetching with Tan 0 would query for a key that does not exist yet.
			if (this.State == EntityDataState.New) return new BuchungserfassungAkzSet();

			// The related set is always read with uncommittedSnapshot false, whatever mode was
			// used to fetch this entry.
			return BuchungserfassungAkzSet.Fetch(this.Adapter, this.Tan, this.Mandant, false);
		}

		/// <summary>
		/// Fetches a 'BuchungserfassungOp' related set.
		/// </summary>
		public BuchungserfassungOpSet GetRelatedBuchungserfassungOp()
		{
			// Same rule as GetRelatedBuchungserfassungAkz: a new entry returns an empty set
			// without a query.
			if (this.State == EntityDataState.New) return new BuchungserfassungOpSet();

			return BuchungserfassungOpSet.Fetch(this.Adapter, this.Tan, this.Mandant, false);
		}

		/// <summary>
		/// Fetches a 'BuchungserfassungSDiv' related set.
		/// </summary>
		public BuchungserfassungSDivSet GetRelatedBuchungserfassungSDiv()
		{
			// Same rule as GetRelatedBuchungserfassungAkz: a new entry returns an empty set
			// without a query.
			if (this.State == EntityDataState.New) return new BuchungserfassungSDivSet();

			return BuchungserfassungSDivSet.Fetch(this.Adapter, this.Tan, this.Mandant, false);
		}

		/// <summary>
		/// Fetches a 'BuchungserfassungTDiv' related set.
		/// </summary>
		public BuchungserfassungTDivSet GetRelatedBuchungserfassungTDiv()
		{
			// Same rule as GetRelatedBuchungserfassungAkz: a new entry returns an empty set
			// without a query.
			if (this.State == EntityDataState.New) return new BuchungserfassungTDivSet();

			return BuchungserfassungTDivSet.Fetch(this.Adapter, this.Tan, this.Mandant, false);
		}

		#endregion

		#region UpdateConstrainedData Method

		/// <summary>
		/// Copies this entry's composite key (Tan, Mandant) onto a child item so the child points
		/// at this entry. Each branch returns after the first type match. A child of any other type
		/// is left unchanged.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// The key values are read when this runs, not when the child was added. A Tan assigned
			// later, such as one generated on insert, reaches the child only if this runs again
			// after that.
			if(childEntity is BuchungserfassungAkzItem)
			{
				((BuchungserfassungAkzItem)childEntity).Tan = this.Tan;
				((BuchungserfassungAkzItem)childEntity).Mandant = this.Mandant;

				return;
			}

			if(childEntity is BuchungserfassungOpItem)
			{
				((BuchungserfassungOpItem)childEntity).Tan = this.Tan;
				((BuchungserfassungOpItem)childEntity).Mandant = this.Mandant;

				return;
			}

			if(childEntity is BuchungserfassungSDivItem)
			{
				((BuchungserfassungSDivItem)childEntity).Tan = this.Tan;
				((BuchungserfassungSDivItem)childEntity).Mandant = this.Mandant;

				return;
			}

			if(childEntity is BuchungserfassungTDivItem)
			{
				((BuchungserfassungTDivItem)childEntity).Tan = this.Tan;
				((BuchungserfassungTDivItem)childEntity).Mandant = this.Mandant;

				return;
			}
		}

		#endregion
	}
}
