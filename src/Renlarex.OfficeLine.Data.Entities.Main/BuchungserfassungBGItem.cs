namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Renlarex.Core;
    using Renlarex.Core.Data;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;

    
    #region BuchungserfassungBGItem
    
    /// <summary>
    /// Represents a Buchungserfassung_BG entity.
    /// </summary>
    [Serializable]
    public class BuchungserfassungBGItem : EntityItem
    {
		#region Field ID Constants
		/// <summary>
        /// Holds the FieldID of the 'Tan' field.
        /// </summary>
        public new const string TanFieldID = "Tan";

        /// <summary>
        /// Holds the FieldID of the 'Mandant' field.
        /// </summary>
        public new const string MandantFieldID = "Mandant";

        /// <summary>
        /// Holds the FieldID of the 'Sitzung' field.
        /// </summary>
        public new const string SitzungFieldID = "Sitzung";

        /// <summary>
        /// Holds the FieldID of the 'Benutzer' field.
        /// </summary>
        public new const string BenutzerFieldID = "Benutzer";

        /// <summary>
        /// Holds the FieldID of the 'Status' field.
        /// </summary>
        public new const string StatusFieldID = "Status";

        /// <summary>
        /// Holds the FieldID of the 'Journal' field.
        /// </summary>
        public new const string JournalFieldID = "Journal";

        /// <summary>
        /// Holds the FieldID of the 'Periode' field.
        /// </summary>
        public new const string PeriodeFieldID = "Periode";

        /// <summary>
        /// Holds the FieldID of the 'Buchungsdatum' field.
        /// </summary>
        public new const string BuchungsdatumFieldID = "Buchungsdatum";

        /// <summary>
        /// Holds the FieldID of the 'KtoSoll' field.
        /// </summary>
        public new const string KtoSollFieldID = "KtoSoll";

        /// <summary>
        /// Holds the FieldID of the 'KtoSollTyp' field.
        /// </summary>
        public new const string KtoSollTypFieldID = "KtoSollTyp";

        /// <summary>
        /// Holds the FieldID of the 'KtoSollSammelkto' field.
        /// </summary>
        public new const string KtoSollSammelktoFieldID = "KtoSollSammelkto";

        /// <summary>
        /// Holds the FieldID of the 'KtoHaben' field.
        /// </summary>
        public new const string KtoHabenFieldID = "KtoHaben";

        /// <summary>
        /// Holds the FieldID of the 'KtoHabentyp' field.
        /// </summary>
        public new const string KtoHabentypFieldID = "KtoHabentyp";

        /// <summary>
        /// Holds the FieldID of the 'KtoHabenSammelkto' field.
        /// </summary>
        public new const string KtoHabenSammelktoFieldID = "KtoHabenSammelkto";

        /// <summary>
        /// Holds the FieldID of the 'Anlagenbuchung' field.
        /// </summary>
        public new const string AnlagenbuchungFieldID = "Anlagenbuchung";

        /// <summary>
        /// Holds the FieldID of the 'Belegdatum' field.
        /// </summary>
        public new const string BelegdatumFieldID = "Belegdatum";

        /// <summary>
        /// Holds the FieldID of the 'Belegnummer' field.
        /// </summary>
        public new const string BelegnummerFieldID = "Belegnummer";

        /// <summary>
        /// Holds the FieldID of the 'Buchungstext' field.
        /// </summary>
        public new const string BuchungstextFieldID = "Buchungstext";

        /// <summary>
        /// Holds the FieldID of the 'Buchungsmemo' field.
        /// </summary>
        public new const string BuchungsmemoFieldID = "Buchungsmemo";

        /// <summary>
        /// Holds the FieldID of the 'Buchungsbetrag' field.
        /// </summary>
        public new const string BuchungsbetragFieldID = "Buchungsbetrag";

        /// <summary>
        /// Holds the FieldID of the 'BuchungsbetragNichtSkontierfaehig' field.
        /// </summary>
        public new const string BuchungsbetragNichtSkontierfaehigFieldID = "BuchungsbetragNichtSkontierfaehig";

        /// <summary>
        /// Holds the FieldID of the 'Buchungswaehrung' field.
        /// </summary>
        public new const string BuchungswaehrungFieldID = "Buchungswaehrung";

        /// <summary>
        /// Holds the FieldID of the 'Eigenwaehrungsbetrag' field.
        /// </summary>
        public new const string EigenwaehrungsbetragFieldID = "Eigenwaehrungsbetrag";

        /// <summary>
        /// Holds the FieldID of the 'Steuerart' field.
        /// </summary>
        public new const string SteuerartFieldID = "Steuerart";

        /// <summary>
        /// Holds the FieldID of the 'Steuercode' field.
        /// </summary>
        public new const string SteuercodeFieldID = "Steuercode";

        /// <summary>
        /// Holds the FieldID of the 'Steuerberechnung' field.
        /// </summary>
        public new const string SteuerberechnungFieldID = "Steuerberechnung";

        /// <summary>
        /// Holds the FieldID of the 'Steuersatz' field.
        /// </summary>
        public new const string SteuersatzFieldID = "Steuersatz";

        /// <summary>
        /// Holds the FieldID of the 'Steuerbetrag' field.
        /// </summary>
        public new const string SteuerbetragFieldID = "Steuerbetrag";

        /// <summary>
        /// Holds the FieldID of the 'Buchungsschluessel' field.
        /// </summary>
        public new const string BuchungsschluesselFieldID = "Buchungsschluessel";

        /// <summary>
        /// Holds the FieldID of the 'Adresse' field.
        /// </summary>
        public new const string AdresseFieldID = "Adresse";

        /// <summary>
        /// Holds the FieldID of the 'Periodik' field.
        /// </summary>
        public new const string PeriodikFieldID = "Periodik";

        /// <summary>
        /// Holds the FieldID of the 'Belegart' field.
        /// </summary>
        public new const string BelegartFieldID = "Belegart";

        /// <summary>
        /// Holds the FieldID of the 'GSSchluessel' field.
        /// </summary>
        public new const string GSSchluesselFieldID = "GSSchluessel";

        /// <summary>
        /// Holds the FieldID of the 'GSMemo' field.
        /// </summary>
        public new const string GSMemoFieldID = "GSMemo";

        /// <summary>
        /// Holds the FieldID of the 'JournalAlt' field.
        /// </summary>
        public new const string JournalAltFieldID = "JournalAlt";

        /// <summary>
        /// Holds the FieldID of the 'EULand' field.
        /// </summary>
        public new const string EULandFieldID = "EULand";

        /// <summary>
        /// Holds the FieldID of the 'EUUStID' field.
        /// </summary>
        public new const string EUUStIDFieldID = "EUUStID";

        /// <summary>
        /// Holds the FieldID of the 'EUDreiecksgeschaeft' field.
        /// </summary>
        public new const string EUDreiecksgeschaeftFieldID = "EUDreiecksgeschaeft";

        /// <summary>
        /// Holds the FieldID of the 'Aenderungsdatum' field.
        /// </summary>
        public new const string AenderungsdatumFieldID = "Aenderungsdatum";

        /// <summary>
        /// Holds the FieldID of the 'Abschluss' field.
        /// </summary>
        public new const string AbschlussFieldID = "Abschluss";

        /// <summary>
        /// Holds the FieldID of the 'Steuernummer' field.
        /// </summary>
        public new const string SteuernummerFieldID = "Steuernummer";

        /// <summary>
        /// Holds the FieldID of the 'AnDatevExportiert' field.
        /// </summary>
        public new const string AnDatevExportiertFieldID = "AnDatevExportiert";

        /// <summary>
        /// Holds the FieldID of the 'Timestamp' field.
        /// </summary>
        public new const string TimestampFieldID = "Timestamp";
		#endregion

		#region Construction / Finalization
		
        /// <summary>
        /// Initializes a new instance of the BuchungserfassungBGItem class.
        /// </summary>
        public BuchungserfassungBGItem()
            : base()
        {
        }

		/// <summary>
        /// Initializes a new instance of the BuchungserfassungBGItem class.
        /// </summary>
        public BuchungserfassungBGItem(
			System.Int32 tan,
			System.Int16 mandant
			)
            : base()
        {
			// The key is set at construction so that Create and Delete can build an item that
			// addresses exactly one row.
			this.Tan = tan;
			this.Mandant = mandant;
        }

		/// <summary>
        /// Initializes a new instance of the BuchungserfassungBGItem class.
        /// </summary>
        /// <param name="source">
        /// The source item from which the initial property values are obtained.
        /// </param>
        public BuchungserfassungBGItem(BuchungserfassungBGItem source)
            : base()
        {
            // Clone copies every field from the source, Mandant included; only Tan is then reset,
            // so the copy is saved as a new entry in the same company.
            this.Clone(source);
			// Clear the primary key(s)
            this.Tan = 0;
        }
		#endregion

		#region Properties
        /// <summary>
        /// Gets or sets the value of the 'Tan' field.
        /// </summary>
		public System.Int32 Tan
		{
			// A Tan of 0 marks a copy whose key has not yet been assigned, as the copy constructor
			// sets it.
			get	{ return base.GetInt32(TanFieldID); }
			set	{ base[TanFieldID] = value;	}
		}

        /// <summary>
        /// Gets or sets the value of the 'Mandant' field.
        /// </summary>
		public System.Int16 Mandant
		{
			get	{ return base.GetInt16(MandantFieldID); }
			set	{ base[MandantFieldID] = value;	}
		}

        /// <summary>
        /// Gets or sets the value of the 'Sitzung' field.
        /// </summary>
		public Nullable<System.Int32> Sitzung
		{
			get	{ return base.GetNullableInt32(SitzungFieldID); }
			set	{ base[SitzungFieldID] = value; }
		}

		/// <summary>
		/// Each ...Value property reads through the non-nullable getter and is hidden from binding,
		/// so bound forms show only the nullable property.
		/// </summary>
		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.Int32 SitzungValue
		{
			// This reads the same field as Sitzung but as a plain Int32, for callers that cannot
			// work with a null.
			get { return base.GetInt32(SitzungFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'Benutzer' field.
        /// </summary>
		public System.String Benutzer
		{
			get	{ return base.GetString(BenutzerFieldID); }
			set	{ base[BenutzerFieldID] = value; }
		}

        /// <summary>
        /// Gets or sets the value of the 'Status' field.
        /// </summary>
		public Nullable<System.Int16> Status
		{
			get	{ return base.GetNullableInt16(StatusFieldID); }
			set	{ base[StatusFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.Int16 StatusValue
		{
			get { return base.GetInt16(StatusFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'Journal' field.
        /// </summary>
		public Nullable<System.Int16> Journal
		{
			get	{ return base.GetNullableInt16(JournalFieldID); }
			set	{ base[JournalFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.Int16 JournalValue
		{
			get { return base.GetInt16(JournalFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'Periode' field.
        /// </summary>
		public Nullable<System.Int32> Periode
		{
			get	{ return base.GetNullableInt32(PeriodeFieldID); }
			set	{ base[PeriodeFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.Int32 PeriodeValue
		{
			get { return base.GetInt32(PeriodeFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'Buchungsdatum' field.
        /// </summary>
		public Nullable<System.DateTime> Buchungsdatum
		{
			get	{ return base.GetNullableDateTime(BuchungsdatumFieldID); }
			set	{ base[BuchungsdatumFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.DateTime BuchungsdatumValue
		{
			get { return base.GetDateTime(BuchungsdatumFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'KtoSoll' field.
        /// </summary>
		public System.String KtoSoll
		{
			// String fields use the nullable getter here, so a database null comes back as null
			// rather than being turned into a string.
			get	{ return base.GetNullableString(KtoSollFieldID); }
			set	{ base[KtoSollFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.String KtoSollValue
		{
			// This reads the field through the non-nullable string getter, for callers that need a
			// plain string.
			get { return base.GetString(KtoSollFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'KtoSollTyp' field.
        /// </summary>
		public Nullable<System.Int16> KtoSollTyp
		{
			get	{ return base.GetNullableInt16(KtoSollTypFieldID); }
			set	{ base[KtoSollTypFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.Int16 KtoSollTypValue
		{
			get { return base.GetInt16(KtoSollTypFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'KtoSollSammelkto' field.
        /// </summary>
		public Nullable<System.Int16> KtoSollSammelkto
		{
			get	{ return base.GetNullableInt16(KtoSollSammelktoFieldID); }
			set	{ base[KtoSollSammelktoFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.Int16 KtoSollSammelktoValue
		{
			get { return base.GetInt16(KtoSollSammelktoFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'KtoHaben' field.
        /// </summary>
		public System.String KtoHaben
		{
			get	{ return base.GetNullableString(KtoHabenFieldID); }
			set	{ base[KtoHabenFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.String KtoHabenValue
		{
			get { return base.GetString(KtoHabenFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'KtoHabentyp' field.
        /// </summary>
		public Nullable<System.Int16> KtoHabentyp
		{
			get	{ return base.GetNullableInt16(KtoHabentypFieldID); }
			set	{ base[KtoHabentypFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.Int16 KtoHabentypValue
		{
			get { return base.GetInt16(KtoHabentypFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'KtoHabenSammelkto' field.
        /// </summary>
		public Nullable<System.Int16> KtoHabenSammelkto
		{
			get	{ return base.GetNullableInt16(KtoHabenSammelktoFieldID); }
			set	{ base[KtoHabenSammelktoFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.Int16 KtoHabenSammelktoValue
		{
			get { return base.GetInt16(KtoHabenSammelktoFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'Anlagenbuchung' field.
        /// </summary>
		public Nullable<System.Int16> Anlagenbuchung
		{
			get	{ return base.GetNullableInt16(AnlagenbuchungFieldID); }
			set	{ base[AnlagenbuchungFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.Int16 AnlagenbuchungValue
		{
			get { return base.GetInt16(AnlagenbuchungFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'Belegdatum' field.
        /// </summary>
		public Nullable<System.DateTime> Belegdatum
		{
			get	{ return base.GetNullableDateTime(BelegdatumFieldID); }
			set	{ base[BelegdatumFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.DateTime BelegdatumValue
		{
			get { return base.GetDateTime(BelegdatumFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'Belegnummer' field.
        /// </summary>
		public System.String Belegnummer
		{
			get	{ return base.GetNullableString(BelegnummerFieldID); }
			set	{ base[BelegnummerFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.String BelegnummerValue
		{
			get { return base.GetString(BelegnummerFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'Buchungstext' field.
        /// </summary>
		public System.String Buchungstext
		{
			get	{ return base.GetNullableString(BuchungstextFieldID); }
			set	{ base[BuchungstextFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.String BuchungstextValue
		{
			get { return base.GetString(BuchungstextFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'Buchungsmemo' field.
        /// </summary>
		public System.String Buchungsmemo
		{
			get	{ return base.GetNullableString(BuchungsmemoFieldID); }
			set	{ base[BuchungsmemoFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.String BuchungsmemoValue
		{
			get { return base.GetString(BuchungsmemoFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'Buchungsbetrag' field.
        /// </summary>
		public Nullable<System.Decimal> Buchungsbetrag
		{
			get	{ return base.GetNullableDecimal(BuchungsbetragFieldID); }
			set	{ base[BuchungsbetragFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.Decimal BuchungsbetragValue
		{
			get { return base.GetDecimal(BuchungsbetragFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'BuchungsbetragNichtSkontierfaehig' field.
        /// </summary>
		public Nullable<System.Decimal> BuchungsbetragNichtSkontierfaehig
		{
			get	{ return base.GetNullableDecimal(BuchungsbetragNichtSkontierfaehigFieldID); }
			set	{ base[BuchungsbetragNichtSkontierfaehigFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.Decimal BuchungsbetragNichtSkontierfaehigValue
		{
			get { return base.GetDecimal(BuchungsbetragNichtSkontierfaehigFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'Buchungswaehrung' field.
        /// </summary>
		public System.String Buchungswaehrung
		{
			get	{ return base.GetNullableString(BuchungswaehrungFieldID); }
			set	{ base[BuchungswaehrungFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.String BuchungswaehrungValue
		{
			get { return base.GetString(BuchungswaehrungFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'Eigenwaehrungsbetrag' field.
        /// </summary>
		public Nullable<System.Decimal> Eigenwaehrungsbetrag
		{
			get	{ return base.GetNullableDecimal(EigenwaehrungsbetragFieldID); }
			set	{ base[EigenwaehrungsbetragFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.Decimal EigenwaehrungsbetragValue
		{
			get { return base.GetDecimal(EigenwaehrungsbetragFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'Steuerart' field.
        /// </summary>
		public System.String Steuerart
		{
			get	{ return base.GetNullableString(SteuerartFieldID); }
			set	{ base[SteuerartFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.String SteuerartValue
		{
			get { return base.GetString(SteuerartFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'Steuercode' field.
        /// </summary>
		public Nullable<System.Int16> Steuercode
		{
			get	{ return base.GetNullableInt16(SteuercodeFieldID); }
			set	{ base[SteuercodeFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.Int16 SteuercodeValue
		{
			get { return base.GetInt16(SteuercodeFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'Steuerberechnung' field.
        /// </summary>
		public Nullable<System.Int16> Steuerberechnung
		{
			get	{ return base.GetNullableInt16(SteuerberechnungFieldID); }
			set	{ base[SteuerberechnungFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.Int16 SteuerberechnungValue
		{
			get { return base.GetInt16(SteuerberechnungFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'Steuersatz' field.
        /// </summary>
		public Nullable<System.Decimal> Steuersatz
		{
			get	{ return base.GetNullableDecimal(SteuersatzFieldID); }
			set	{ base[SteuersatzFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.Decimal SteuersatzValue
		{
			get { return base.GetDecimal(SteuersatzFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'Steuerbetrag' field.
        /// </summary>
		public Nullable<System.Decimal> Steuerbetrag
		{
			get	{ return base.GetNullableDecimal(SteuerbetragFieldID); }
			set	{ base[SteuerbetragFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.Decimal SteuerbetragValue
		{
			get { return base.GetDecimal(SteuerbetragFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'Buchungsschluessel' field.
        /// </summary>
		public Nullable<System.Int32> Buchungsschluessel
		{
			get	{ return base.GetNullableInt32(BuchungsschluesselFieldID); }
			set	{ base[BuchungsschluesselFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.Int32 BuchungsschluesselValue
		{
			get { return base.GetInt32(BuchungsschluesselFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'Adresse' field.
        /// </summary>
		public Nullable<System.Int32> Adresse
		{
			get	{ return base.GetNullableInt32(AdresseFieldID); }
			set	{ base[AdresseFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.Int32 AdresseValue
		{
			get { return base.GetInt32(AdresseFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'Periodik' field.
        /// </summary>
		public Nullable<System.Int32> Periodik
		{
			get	{ return base.GetNullableInt32(PeriodikFieldID); }
			set	{ base[PeriodikFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.Int32 PeriodikValue
		{
			get { return base.GetInt32(PeriodikFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'Belegart' field.
        /// </summary>
		public System.String Belegart
		{
			get	{ return base.GetNullableString(BelegartFieldID); }
			set	{ base[BelegartFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.String BelegartValue
		{
			get { return base.GetString(BelegartFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'GSSchluessel' field.
        /// </summary>
		public Nullable<System.Int32> GSSchluessel
		{
			get	{ return base.GetNullableInt32(GSSchluesselFieldID); }
			set	{ base[GSSchluesselFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.Int32 GSSchluesselValue
		{
			get { return base.GetInt32(GSSchluesselFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'GSMemo' field.
        /// </summary>
		public System.String GSMemo
		{
			get	{ return base.GetNullableString(GSMemoFieldID); }
			set	{ base[GSMemoFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.String GSMemoValue
		{
			get { return base.GetString(GSMemoFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'JournalAlt' field.
        /// </summary>
		public Nullable<System.Int16> JournalAlt
		{
			get	{ return base.GetNullableInt16(JournalAltFieldID); }
			set	{ base[JournalAltFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.Int16 JournalAltValue
		{
			get { return base.GetInt16(JournalAltFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'EULand' field.
        /// </summary>
		public System.String EULand
		{
			get	{ return base.GetNullableString(EULandFieldID); }
			set	{ base[EULandFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.String EULandValue
		{
			get { return base.GetString(EULandFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'EUUStID' field.
        /// </summary>
		public System.String EUUStID
		{
			get	{ return base.GetNullableString(EUUStIDFieldID); }
			set	{ base[EUUStIDFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.String EUUStIDValue
		{
			get { return base.GetString(EUUStIDFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'EUDreiecksgeschaeft' field.
        /// </summary>
		public System.Boolean EUDreiecksgeschaeft
		{
			// The flag is kept as an Int16 column; Convert.ToBoolean treats any nonzero value as
			// true, so both -1 and 1 read as true.
			get	{ return System.Convert.ToBoolean(base.GetInt16(EUDreiecksgeschaeftFieldID)); }
			set
			{ 
				// True is written as -1, not 1, so rows written here keep that stored form; false
				// is written as 0.
				if (value)
					base[EUDreiecksgeschaeftFieldID] = (System.Int16)(-1);
				else
					base[EUDreiecksgeschaeftFieldID] = (System.Int16)(0);
			}
		}

        /// <summary>
        /// Gets or sets the value of the 'Aenderungsdatum' field.
        /// </summary>
		public Nullable<System.DateTime> Aenderungsdatum
		{
			get	{ return base.GetNullableDateTime(AenderungsdatumFieldID); }
			set	{ base[AenderungsdatumFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.DateTime AenderungsdatumValue
		{
			get { return base.GetDateTime(AenderungsdatumFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'Abschluss' field.
        /// </summary>
		public Nullable<System.Int32> Abschluss
		{
			get	{ return base.GetNullableInt32(AbschlussFieldID); }
			set	{ base[AbschlussFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.Int32 AbschlussValue
		{
			get { return base.GetInt32(AbschlussFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'Steuernummer' field.
        /// </summary>
		public System.String Steuernummer
		{
			get	{ return base.GetNullableString(SteuernummerFieldID); }
			set	{ base[SteuernummerFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.String SteuernummerValue
		{
			get { return base.GetString(SteuernummerFieldID); }
		}

        /// <summary>
        /// Gets or sets the value of the 'AnDatevExportiert' field.
        /// </summary>
		public System.Boolean AnDatevExportiert
		{
			// The export flag is kept as an Int16 column; any nonzero value reads as true.
			get	{ return System.Convert.ToBoolean(base.GetInt16(AnDatevExportiertFieldID)); }
			set
			{ 
				// True is written as -1 and false as 0, the same stored form as
				// EUDreiecksgeschaeft.
				if (value)
					base[AnDatevExportiertFieldID] = (System.Int16)(-1);
				else
					base[AnDatevExportiertFieldID] = (System.Int16)(0);
			}
		}

        /// <summary>
        /// Gets or sets the value of the 'Timestamp' field.
        /// </summary>
		[HiddenForDataBindingAttribute]
        [System.ComponentModel.Browsable(false)]
		public System.Byte[] Timestamp
		{
			// The timestamp is read and written as raw bytes; it is hidden from binding so forms
			// never show or edit it.
			get	{ return base.GetBytes(TimestampFieldID); }
			set	{ base[TimestampFieldID] = value; }
		}

        /// <summary>
        /// Gets the type of the entity.
        /// </summary>
        /// <value>The type of the entity.</value>
        public override System.Type EntityType
        {
            get { return typeof(BuchungserfassungBGItem); }
        }

        /// <summary>
        /// Gets the related BuchungserfassungSDivBGItem child collection.
        /// </summary>
        [TypeContainedAttribute(typeof(BuchungserfassungSDivBGItem))]
        public BuchungserfassungSDivBGSet RelatedBuchungserfassungSDivBG
        {
            get 
            {
                // The child set is cached in the container under this name, so the database is
                // read only on first access.
                BuchungserfassungSDivBGSet related = (BuchungserfassungSDivBGSet)this.Container.GetChild(
                    "RelatedBuchungserfassungSDivBG");
                // A null result means nothing has been cached yet; it is loaded, given this item
                // as parent, and cached once.
                if (related == null)
                {
                    related = this.GetRelatedBuchungserfassungSDivBG();
                    // The parent must be set before the set is used, so that new children can take
                    // their key values from this entry.
                    related.Parent = this;
                    this.Container.AddChild("RelatedBuchungserfassungSDivBG", 
                        related);
                }
                return related;
            }
        }

        /// <summary>
        /// Gets the related BuchungserfassungTDivBGItem child collection.
        /// </summary>
        [TypeContainedAttribute(typeof(BuchungserfassungTDivBGItem))]
        public BuchungserfassungTDivBGSet RelatedBuchungserfassungTDivBG
        {
            get 
            {
                // The child set is cached in the container under this name, so the database is
                // read only on first access.
                BuchungserfassungTDivBGSet related = (BuchungserfassungTDivBGSet)this.Container.GetChild(
                    "RelatedBuchungserfassungTDivBG");
                if (related == null)
                {
                    related = this.GetRelatedBuchungserfassungTDivBG();
                    // The parent must be set before the set is used, so that new children can take
                    // their key values from this entry.
                    related.Parent = this;
                    this.Container.AddChild("RelatedBuchungserfassungTDivBG", 
                        related);
                }
                return related;
            }
        }
		#endregion
		
		#region Operations
        /// <summary>
        /// Creates a new instance of the BuchungserfassungBGItem class. 
        /// </summary>
        public static BuchungserfassungBGItem Create(IEntityAdapter adapter,
				 System.Int32 tan,
				 System.Int16 mandant)
        {
            // Create builds the item in memory and attaches the adapter; nothing is written until
            // the item is saved.
            BuchungserfassungBGItem item = new BuchungserfassungBGItem(tan,
				 mandant);
            item.Adapter = adapter;
            return item;
        }

        /// <summary>
        /// Fetches a BuchungserfassungBGItem using the specified adapter and primary key field values.
        /// </summary>
        /// <param name="adapter">
        /// An <see cref="IEntityAdapter"/> used to fetch the data.
        /// </param>
        /// <param name="tan">
        /// A value for field 'Tan'.
        /// </param>
        /// <param name="mandant">
        /// A value for field 'Mandant'.
        /// </param>
        public static BuchungserfassungBGItem Fetch(IEntityAdapter adapter,
				 System.Int32 tan,
				 System.Int16 mandant)
        {
            // This overload always passes false, so callers get a committed read unless they pick
            // the four-argument form.
            return Fetch(adapter,
				 tan,
				 mandant,
				 false);
        }

        /// <summary>
        /// Fetches a BuchungserfassungBGItem using the specified adapter and primary key field values.
        /// </summary>
        /// <param name="adapter">
        /// An <see cref="IEntityAdapter"/> used to fetch the data.
        /// </param>
        /// <param name="tan">
        /// A value for field 'Tan'.
        /// </param>
        /// <param name="mandant">
        /// A value for field 'Mandant'.
        /// </param>
        /// <param name="uncommittedSnapshot">
        /// A value that indicates whether an uncommitted snapshot of the database is to be fetched.<br></br>
        /// If you are running a single-database environment with a transactional data model, you
        /// generally use <c>true</c> to increase the concurrency of your system. If you are running a
        /// multi-database environment or have a lot of independent concurrent write activity, you will
        /// generally use <c>false</c>.
        /// </param>
        public static BuchungserfassungBGItem Fetch(IEntityAdapter adapter,
				 System.Int32 tan,
				 System.Int16 mandant,
				 System.Boolean uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Tan and Mandant together form the key, so at most one row matches this filter.
            parameters.AddClauseParameter(TanFieldID, tan);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches a BuchungserfassungBGItem using the specified adapter and query parameters.
        /// </summary>
        /// <param name="adapter">
        /// An <see cref="IEntityAdapter"/> used to fetch the data.
        /// </param>
        /// <param name="parameters">
        /// A <see cref="QueryParameterList"/> used to specify where-clause predicates and other parameters for the fetch operation.
        /// </param>
        public static BuchungserfassungBGItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // All the other fetch overloads end here, so any change to how the adapter is called
            // belongs in this one place.
            return adapter.Fetch<BuchungserfassungBGItem>(parameters);
        }

        /// <summary>
        /// Deletes the Buchungserfassung_BG entity for the specified primary key values using the specified adapter.
        /// </summary>
        /// <param name="adapter">
        /// An <see cref="IEntityAdapter"/> used to delete the data.
        /// </param>
        /// <param name="tan">
        /// A value for field 'Tan'.
        /// </param>
        /// <param name="mandant">
        /// A value for field 'Mandant'.
        /// </param>
        /// <returns>
        /// <c>true</c> if the item is deleted successfully; otherwise, <c>false</c>.
        /// </returns>
        public static System.Boolean Delete(IEntityAdapter adapter,
				 System.Int32 tan,
				 System.Int16 mandant)
        {
        	// Only the key values are needed to delete, so a bare item is built instead of
        	// fetching the row first.
        	BuchungserfassungBGItem item = new BuchungserfassungBGItem(tan,
				 mandant);
			// TryDelete reports the outcome rather than throwing, and only its success flag is
			// returned.
			return adapter.TryDelete(item).IsSucceeded;
        }

		/// <summary>
        /// Gets the RelatedBuchungserfassungSDivBG item collection.
        /// </summary>
        public BuchungserfassungSDivBGSet GetRelatedBuchungserfassungSDivBG()
        {
            // A new entry has no saved rows yet, so an empty set is returned instead of querying
            // the database.
            if (this.State == EntityDataState.New)
                return new BuchungserfassungSDivBGSet();
            else
				return BuchungserfassungSDivBGSet.Fetch(
					this.Adapter,
					this.Tan, 
					this.Mandant,
					false);
        }

		/// <summary>
        /// Gets the RelatedBuchungserfassungTDivBG item collection.
        /// </summary>
        public BuchungserfassungTDivBGSet GetRelatedBuchungserfassungTDivBG()
        {
            // A new entry has no saved rows yet, so an empty set is returned instead of querying
            // the database.
            if (this.State == EntityDataState.New)
                return new BuchungserfassungTDivBGSet();
            else
				return BuchungserfassungTDivBGSet.Fetch(
					this.Adapter,
					this.Tan, 
					this.Mandant,
					false);
        }

        /// <summary>
        /// Updates the constrained fields on the specified child source item.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
            // Children take Tan and Mandant from this parent, so their keys stay in line with the
            // parent; other child types are left as they are.
            if (childEntity is BuchungserfassungSDivBGItem)
			{
				((BuchungserfassungSDivBGItem)childEntity).Tan = this.Tan;
				((BuchungserfassungSDivBGItem)childEntity).Mandant = this.Mandant;
            }
            else if (childEntity is BuchungserfassungTDivBGItem)
			{
				((BuchungserfassungTDivBGItem)childEntity).Tan = this.Tan;
				((BuchungserfassungTDivBGItem)childEntity).Mandant = this.Mandant;
            }
        }
		#endregion		
	}
    #endregion
}
