using System;
using System.ComponentModel;
using System.Xml.Serialization;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main {
    /// <summary>
    /// A strongly typed entity for the Buchungsjournal table.
    /// </summary>
    [Serializable()]
    public class BuchungsjournalItem : EntityItem {

        /// <summary>
        /// The local field name for the <see cref="ID"/> field.
        /// </summary>
        public const string IDFieldID = "ID";
        
        /// <summary>
        /// The local field name for the <see cref="Tan"/> field.
        /// </summary>
        public const string TanFieldID = "Tan";
        
        /// <summary>
        /// The local field name for the <see cref="Mandant"/> field.
        /// </summary>
        public const string MandantFieldID = "Mandant";
        
        /// <summary>
        /// The local field name for the <see cref="Journal"/> field.
        /// </summary>
        public const string JournalFieldID = "Journal";
        
        /// <summary>
        /// The local field name for the <see cref="Position"/> field.
        /// </summary>
        public const string PositionFieldID = "Position";
        
        /// <summary>
        /// The local field name for the <see cref="Periode"/> field.
        /// </summary>
        public const string PeriodeFieldID = "Periode";
        
        /// <summary>
        /// The local field name for the <see cref="Kto"/> field.
        /// </summary>
        public const string KtoFieldID = "Kto";
        
        /// <summary>
        /// The local field name for the <see cref="KtoTyp"/> field.
        /// </summary>
        public const string KtoTypFieldID = "KtoTyp";
        
        /// <summary>
        /// The local field name for the <see cref="GegenKto"/> field.
        /// </summary>
        public const string GegenKtoFieldID = "GegenKto";
        
        /// <summary>
        /// The local field name for the <see cref="GegenKtoTyp"/> field.
        /// </summary>
        public const string GegenKtoTypFieldID = "GegenKtoTyp";
        
        /// <summary>
        /// The local field name for the <see cref="Anlagenbuchung"/> field.
        /// </summary>
        public const string AnlagenbuchungFieldID = "Anlagenbuchung";
        
        /// <summary>
        /// The local field name for the <see cref="Automatikbuchung"/> field.
        /// </summary>
        public const string AutomatikbuchungFieldID = "Automatikbuchung";
        
        /// <summary>
        /// The local field name for the <see cref="Steuerbuchung"/> field.
        /// </summary>
        public const string SteuerbuchungFieldID = "Steuerbuchung";
        
        /// <summary>
        /// The local field name for the <see cref="Buchungsdatum"/> field.
        /// </summary>
        public const string BuchungsdatumFieldID = "Buchungsdatum";
        
        /// <summary>
        /// The local field name for the <see cref="Buchungstext"/> field.
        /// </summary>
        public const string BuchungstextFieldID = "Buchungstext";
        
        /// <summary>
        /// The local field name for the <see cref="Buchungsmemo"/> field.
        /// </summary>
        public const string BuchungsmemoFieldID = "Buchungsmemo";
        
        /// <summary>
        /// The local field name for the <see cref="Belegdatum"/> field.
        /// </summary>
        public const string BelegdatumFieldID = "Belegdatum";
        
        /// <summary>
        /// The local field name for the <see cref="Belegnummer"/> field.
        /// </summary>
        public const string BelegnummerFieldID = "Belegnummer";
        
        /// <summary>
        /// The local field name for the <see cref="Steuerart"/> field.
        /// </summary>
        public const string SteuerartFieldID = "Steuerart";
        
        /// <summary>
        /// The local field name for the <see cref="Steuercode"/> field.
        /// </summary>
        public const string SteuercodeFieldID = "Steuercode";
        
        /// <summary>
        /// The local field name for the <see cref="SteuerEw"/> field.
        /// </summary>
        public const string SteuerEwFieldID = "SteuerEw";
        
        /// <summary>
        /// The local field name for the <see cref="SteuerFw"/> field.
        /// </summary>
        public const string SteuerFwFieldID = "SteuerFw";
        
        /// <summary>
        /// The local field name for the <see cref="SollEw"/> field.
        /// </summary>
        public const string SollEwFieldID = "SollEw";
        
        /// <summary>
        /// The local field name for the <see cref="SollFw"/> field.
        /// </summary>
        public const string SollFwFieldID = "SollFw";
        
        /// <summary>
        /// The local field name for the <see cref="HabenEw"/> field.
        /// </summary>
        public const string HabenEwFieldID = "HabenEw";
        
        /// <summary>
        /// The local field name for the <see cref="HabenFw"/> field.
        /// </summary>
        public const string HabenFwFieldID = "HabenFw";
        
        /// <summary>
        /// The local field name for the <see cref="SaldovortragEw"/> field.
        /// </summary>
        public const string SaldovortragEwFieldID = "SaldovortragEw";
        
        /// <summary>
        /// The local field name for the <see cref="SaldovortragFw"/> field.
        /// </summary>
        public const string SaldovortragFwFieldID = "SaldovortragFw";
        
        /// <summary>
        /// The local field name for the <see cref="WKz"/> field.
        /// </summary>
        public const string WKzFieldID = "WKz";
        
        /// <summary>
        /// The local field name for the <see cref="Druckstatus"/> field.
        /// </summary>
        public const string DruckstatusFieldID = "Druckstatus";
        
        /// <summary>
        /// The local field name for the <see cref="Sammelbuchung"/> field.
        /// </summary>
        public const string SammelbuchungFieldID = "Sammelbuchung";
        
        /// <summary>
        /// The local field name for the <see cref="IstAusgeziffert"/> field.
        /// </summary>
        public const string IstAusgeziffertFieldID = "IstAusgeziffert";
        
        /// <summary>
        /// The local field name for the <see cref="JournalAlt"/> field.
        /// </summary>
        public const string JournalAltFieldID = "JournalAlt";
        
        /// <summary>
        /// The local field name for the <see cref="PositionAlt"/> field.
        /// </summary>
        public const string PositionAltFieldID = "PositionAlt";
        
        /// <summary>
        /// The local field name for the <see cref="EULand"/> field.
        /// </summary>
        public const string EULandFieldID = "EULand";
        
        /// <summary>
        /// The local field name for the <see cref="EUUStID"/> field.
        /// </summary>
        public const string EUUStIDFieldID = "EUUStID";
        
        /// <summary>
        /// The local field name for the <see cref="EUDreiecksgeschaeft"/> field.
        /// </summary>
        public const string EUDreiecksgeschaeftFieldID = "EUDreiecksgeschaeft";
        
        /// <summary>
        /// The local field name for the <see cref="SDivID"/> field.
        /// </summary>
        public const string SDivIDFieldID = "SDivID";
        
        /// <summary>
        /// The local field name for the <see cref="Timestamp"/> field.
        /// </summary>
        public const string TimestampFieldID = "Timestamp";
        
        /// <summary>
        /// Creates a new, empty entity instance.
        /// </summary>
        public BuchungsjournalItem() : 
                base() {
        }

        /// <summary>
        /// Clones the specified source instance into a new instance.
        /// </summary>
        /// <param name="source">The source.</param>
        public BuchungsjournalItem(BuchungsjournalItem source) : 
                base() {
            // Copies field values from the source; the new item gets no adapter here, so it must
            // be given one before it is used for data access.
            this.Clone(source);
        }

        /// <summary>
        /// Gets or sets a value indicating the <c>ID</c> field.
        /// </summary>
        /// <value><c>ID</c> field.</value>
		public int ID {			
			// ID has no nullable getter or Value twin, so it is treated as always present on a
			// loaded row.
			get { return this.GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}	
        /// <summary>
        /// Gets or sets a value indicating the <c>Tan</c> field.
        /// </summary>
        /// <value>System.Nullable{int}.</value>
		public System.Nullable<int> Tan {
			get { return this.GetNullableInt32(TanFieldID); }
			set { this[TanFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>Tan</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int TanValue {
			// TanValue and the other Value twins below are read-only; writes go through the
			// nullable property with the same field name.
			get { return this.GetInt32(TanFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>Mandant</c> field.
        /// </summary>
        /// <value>System.Nullable{short}.</value>
		public System.Nullable<short> Mandant {
			get { return this.GetNullableInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>Mandant</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short MandantValue {
			get { return this.GetInt16(MandantFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>Journal</c> field.
        /// </summary>
        /// <value>System.Nullable{short}.</value>
		public System.Nullable<short> Journal {
			get { return this.GetNullableInt16(JournalFieldID); }
			set { this[JournalFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>Journal</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short JournalValue {
			get { return this.GetInt16(JournalFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>Position</c> field.
        /// </summary>
        /// <value>System.Nullable{int}.</value>
		public System.Nullable<int> Position {
			get { return this.GetNullableInt32(PositionFieldID); }
			set { this[PositionFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>Position</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int PositionValue {
			get { return this.GetInt32(PositionFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>Periode</c> field.
        /// </summary>
        /// <value>System.Nullable{int}.</value>
		public System.Nullable<int> Periode {
			get { return this.GetNullableInt32(PeriodeFieldID); }
			set { this[PeriodeFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>Periode</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int PeriodeValue {
			get { return this.GetInt32(PeriodeFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>Kto</c> field.
        /// </summary>
        /// <value>System.String.</value>
		public string Kto {
			get { return this.GetNullableString(KtoFieldID); }
			set { this[KtoFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>Kto</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KtoValue {
			get { return this.GetString(KtoFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>KtoTyp</c> field.
        /// </summary>
        /// <value>System.Nullable{short}.</value>
		public System.Nullable<short> KtoTyp {
			get { return this.GetNullableInt16(KtoTypFieldID); }
			set { this[KtoTypFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>KtoTyp</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short KtoTypValue {
			get { return this.GetInt16(KtoTypFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>GegenKto</c> field.
        /// </summary>
        /// <value>System.String.</value>
		public string GegenKto {
			get { return this.GetNullableString(GegenKtoFieldID); }
			set { this[GegenKtoFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>GegenKto</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string GegenKtoValue {
			get { return this.GetString(GegenKtoFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>GegenKtoTyp</c> field.
        /// </summary>
        /// <value>System.Nullable{short}.</value>
		public System.Nullable<short> GegenKtoTyp {
			get { return this.GetNullableInt16(GegenKtoTypFieldID); }
			set { this[GegenKtoTypFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>GegenKtoTyp</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short GegenKtoTypValue {
			get { return this.GetInt16(GegenKtoTypFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>Anlagenbuchung</c> field.
        /// </summary>
        /// <value>System.Nullable{short}.</value>
		public System.Nullable<short> Anlagenbuchung {
			get { return this.GetNullableInt16(AnlagenbuchungFieldID); }
			set { this[AnlagenbuchungFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>Anlagenbuchung</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short AnlagenbuchungValue {
			get { return this.GetInt16(AnlagenbuchungFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>Automatikbuchung</c> field.
        /// </summary>
        /// <value>System.Nullable{short}.</value>
		public System.Nullable<short> Automatikbuchung {
			get { return this.GetNullableInt16(AutomatikbuchungFieldID); }
			set { this[AutomatikbuchungFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>Automatikbuchung</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short AutomatikbuchungValue {
			get { return this.GetInt16(AutomatikbuchungFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>Steuerbuchung</c> field.
        /// </summary>
        /// <value>System.Nullable{short}.</value>
		public System.Nullable<short> Steuerbuchung {
			get { return this.GetNullableInt16(SteuerbuchungFieldID); }
			set { this[SteuerbuchungFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>Steuerbuchung</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short SteuerbuchungValue {
			get { return this.GetInt16(SteuerbuchungFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>Buchungsdatum</c> field.
        /// </summary>
        /// <value>System.Nullable{DateTime}.</value>
		public System.Nullable<System.DateTime> Buchungsdatum {
			get { return this.GetNullableDateTime(BuchungsdatumFieldID); }
			set { this[BuchungsdatumFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>Buchungsdatum</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.DateTime BuchungsdatumValue {
			get { return this.GetDateTime(BuchungsdatumFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>Buchungstext</c> field.
        /// </summary>
        /// <value>System.String.</value>
		public string Buchungstext {
			get { return this.GetNullableString(BuchungstextFieldID); }
			set { this[BuchungstextFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>Buchungstext</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BuchungstextValue {
			get { return this.GetString(BuchungstextFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>Buchungsmemo</c> field.
        /// </summary>
        /// <value>System.String.</value>
		public string Buchungsmemo {
			get { return this.GetNullableString(BuchungsmemoFieldID); }
			set { this[BuchungsmemoFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>Buchungsmemo</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BuchungsmemoValue {
			get { return this.GetString(BuchungsmemoFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>Belegdatum</c> field.
        /// </summary>
        /// <value>System.Nullable{DateTime}.</value>
		public System.Nullable<System.DateTime> Belegdatum {
			get { return this.GetNullableDateTime(BelegdatumFieldID); }
			set { this[BelegdatumFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>Belegdatum</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.DateTime BelegdatumValue {
			get { return this.GetDateTime(BelegdatumFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>Belegnummer</c> field.
        /// </summary>
        /// <value>System.String.</value>
		public string Belegnummer {
			get { return this.GetNullableString(BelegnummerFieldID); }
			set { this[BelegnummerFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>Belegnummer</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BelegnummerValue {
			get { return this.GetString(BelegnummerFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>Steuerart</c> field.
        /// </summary>
        /// <value>System.String.</value>
		public string Steuerart {
			get { return this.GetNullableString(SteuerartFieldID); }
			set { this[SteuerartFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>Steuerart</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string SteuerartValue {
			get { return this.GetString(SteuerartFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>Steuercode</c> field.
        /// </summary>
        /// <value>System.String.</value>
		public string Steuercode {
			get { return this.GetNullableString(SteuercodeFieldID); }
			set { this[SteuercodeFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>Steuercode</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string SteuercodeValue {
			get { return this.GetString(SteuercodeFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>SteuerEw</c> field.
        /// </summary>
        /// <value>System.Nullable{decimal}.</value>
		public System.Nullable<decimal> SteuerEw {
			get { return this.GetNullableDecimal(SteuerEwFieldID); }
			set { this[SteuerEwFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>SteuerEw</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal SteuerEwValue {
			get { return this.GetDecimal(SteuerEwFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>SteuerFw</c> field.
        /// </summary>
        /// <value>System.Nullable{decimal}.</value>
		public System.Nullable<decimal> SteuerFw {
			get { return this.GetNullableDecimal(SteuerFwFieldID); }
			set { this[SteuerFwFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>SteuerFw</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal SteuerFwValue {
			get { return this.GetDecimal(SteuerFwFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>SollEw</c> field.
        /// </summary>
        /// <value>System.Nullable{decimal}.</value>
		public System.Nullable<decimal> SollEw {
			get { return this.GetNullableDecimal(SollEwFieldID); }
			set { this[SollEwFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>SollEw</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal SollEwValue {
			get { return this.GetDecimal(SollEwFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>SollFw</c> field.
        /// </summary>
        /// <value>System.Nullable{decimal}.</value>
		public System.Nullable<decimal> SollFw {
			get { return this.GetNullableDecimal(SollFwFieldID); }
			set { this[SollFwFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>SollFw</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal SollFwValue {
			get { return this.GetDecimal(SollFwFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>HabenEw</c> field.
        /// </summary>
        /// <value>System.Nullable{decimal}.</value>
		public System.Nullable<decimal> HabenEw {
			get { return this.GetNullableDecimal(HabenEwFieldID); }
			set { this[HabenEwFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>HabenEw</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal HabenEwValue {
			get { return this.GetDecimal(HabenEwFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>HabenFw</c> field.
        /// </summary>
        /// <value>System.Nullable{decimal}.</value>
		public System.Nullable<decimal> HabenFw {
			get { return this.GetNullableDecimal(HabenFwFieldID); }
			set { this[HabenFwFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>HabenFw</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal HabenFwValue {
			get { return this.GetDecimal(HabenFwFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>SaldovortragEw</c> field.
        /// </summary>
        /// <value>System.Nullable{decimal}.</value>
		public System.Nullable<decimal> SaldovortragEw {
			get { return this.GetNullableDecimal(SaldovortragEwFieldID); }
			set { this[SaldovortragEwFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>SaldovortragEw</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal SaldovortragEwValue {
			get { return this.GetDecimal(SaldovortragEwFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>SaldovortragFw</c> field.
        /// </summary>
        /// <value>System.Nullable{decimal}.</value>
		public System.Nullable<decimal> SaldovortragFw {
			get { return this.GetNullableDecimal(SaldovortragFwFieldID); }
			set { this[SaldovortragFwFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>SaldovortragFw</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal SaldovortragFwValue {
			get { return this.GetDecimal(SaldovortragFwFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>WKz</c> field.
        /// </summary>
        /// <value>System.String.</value>
		public string WKz {
			get { return this.GetNullableString(WKzFieldID); }
			set { this[WKzFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>WKz</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string WKzValue {
			get { return this.GetString(WKzFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>Druckstatus</c> field.
        /// </summary>
        /// <value>System.Nullable{short}.</value>
		public System.Nullable<short> Druckstatus {
			get { return this.GetNullableInt16(DruckstatusFieldID); }
			set { this[DruckstatusFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>Druckstatus</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short DruckstatusValue {
			get { return this.GetInt16(DruckstatusFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>Sammelbuchung</c> field.
        /// </summary>
        /// <value>System.Nullable{short}.</value>
		public System.Nullable<short> Sammelbuchung {
			get { return this.GetNullableInt16(SammelbuchungFieldID); }
			set { this[SammelbuchungFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>Sammelbuchung</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short SammelbuchungValue {
			get { return this.GetInt16(SammelbuchungFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>IstAusgeziffert</c> field.
        /// </summary>
        /// <value>System.Boolean.</value>
		public bool IstAusgeziffert {
			// Any nonzero stored value reads as true, so rows holding 1 as well as -1 count as
			// set; only 0 reads as false.
			get { return Convert.ToBoolean(this.GetInt16(IstAusgeziffertFieldID)); }
			set {
                // True is written as -1 and false as 0, so the column holds a short, never a bool;
                // code that reads this column directly must test for nonzero rather than for 1.
                if (value == true) {
				    this[IstAusgeziffertFieldID] = (short)(-1);
                } else {
				    this[IstAusgeziffertFieldID] = (short)0;
                }
            }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>JournalAlt</c> field.
        /// </summary>
        /// <value>System.Nullable{short}.</value>
		public System.Nullable<short> JournalAlt {
			get { return this.GetNullableInt16(JournalAltFieldID); }
			set { this[JournalAltFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>JournalAlt</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short JournalAltValue {
			get { return this.GetInt16(JournalAltFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>PositionAlt</c> field.
        /// </summary>
        /// <value>System.Nullable{int}.</value>
		public System.Nullable<int> PositionAlt {
			get { return this.GetNullableInt32(PositionAltFieldID); }
			set { this[PositionAltFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>PositionAlt</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int PositionAltValue {
			get { return this.GetInt32(PositionAltFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>EULand</c> field.
        /// </summary>
        /// <value>System.String.</value>
		public string EULand {
			get { return this.GetNullableString(EULandFieldID); }
			set { this[EULandFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>EULand</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string EULandValue {
			get { return this.GetString(EULandFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>EUUStID</c> field.
        /// </summary>
        /// <value>System.String.</value>
		public string EUUStID {
			get { return this.GetNullableString(EUUStIDFieldID); }
			set { this[EUUStIDFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>EUUStID</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string EUUStIDValue {
			get { return this.GetString(EUUStIDFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>EUDreiecksgeschaeft</c> field.
        /// </summary>
        /// <value>System.Boolean.</value>
		public bool EUDreiecksgeschaeft {
			// Same convention as IstAusgeziffert: nonzero reads as true, 0 as false.
			get { return Convert.ToBoolean(this.GetInt16(EUDreiecksgeschaeftFieldID)); }
			set {
                // Writes -1 for true and 0 for false, matching the other flag columns of this
                // table.
                if (value == true) {
				    this[EUDreiecksgeschaeftFieldID] = (short)(-1);
                } else {
				    this[EUDreiecksgeschaeftFieldID] = (short)0;
                }
            }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>SDivID</c> field.
        /// </summary>
        /// <value>System.Nullable{int}.</value>
		public System.Nullable<int> SDivID {
			get { return this.GetNullableInt32(SDivIDFieldID); }
			set { this[SDivIDFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>SDivID</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int SDivIDValue {
			get { return this.GetInt32(SDivIDFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>Timestamp</c> field.
        /// </summary>
        /// <value>System.Byte[].</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp {
			// The byte array is read and written as a whole; it is not a readable value but is
			// carried with the row so the store can compare it on write.
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
        /// <summary>
        /// Gets the entity type for this entity instance.
        /// </summary>
        /// <value>The type of the entity.</value>
        public override System.Type EntityType {
            get { return typeof(BuchungsjournalItem); }
        }

        #region Object_Data_Provider

        /// <summary>
        /// Create a new <see cref="BuchungsjournalItem"/> instance.
        /// </summary>
        public static BuchungsjournalItem Create(IEntityAdapter adapter) {
            // The adapter is attached through the initializer; without it the new item has no link
            // to the data store.
            return new BuchungsjournalItem { Adapter = adapter };
        }

        /// <summary>
        /// Invokes <see cref="Fetch(IEntityAdapter, int, bool)"/> with false for the uncommitted snapshot flag.
        /// </summary>
        /// <param name="adapter">The adapter to be used for data access.</param>
        public static BuchungsjournalItem Fetch(IEntityAdapter adapter,
        int iD) {
            // Reads only committed data; use the three-argument overload inside a transaction that
            // must see its own pending changes.
            return BuchungsjournalItem.Fetch(adapter, iD, false);
        }
        
        /// <summary>
        /// Fetches the <see cref="BuchungsjournalItem"/> instance with the specified parameters.
        /// </summary>
        /// <param name="adapter">The adapter to be used for data access.</param>
        /// <param name="iD">The iD.</param>
        /// <param name="uncommittedSnapshot">When fetching in a transaction, indicates whether the query should return uncommitted data or not.</param>
        public static BuchungsjournalItem Fetch(IEntityAdapter adapter,
        int iD, 
        bool uncommittedSnapshot) {
            QueryParameterList args = new QueryParameterList();
            args.UncommittedSnapshot = uncommittedSnapshot;

            // Filters on ID alone, so the fetch expects at most one matching row.
            args.AddClauseParameter(
                IDFieldID,
                iD);

            return BuchungsjournalItem.Fetch(adapter, args);
        }

        /// <summary>
        /// Fetches the data from an external store using the specified parameters.
        /// </summary>
        /// <param name="adapter">The adapter to be used for data access.</param>
        /// <param name="parameters">The parameters to be used to limit or otherwise augment the result set. To get all values, use an empty instance.</param>
        public static BuchungsjournalItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            // The cast matches the generic argument; the adapter decides what is returned when no
            // row matches.
            return (BuchungsjournalItem)adapter.Fetch<BuchungsjournalItem>(parameters);
        }

        /// <summary>
        /// Deletes the <see cref="BuchungsjournalItem"/> instance with the specified parameters.
        /// </summary>
        /// <param name="adapter">The adapter to be used for data access.</param>
        /// <param name="iD">The iD.</param>
        public static bool Delete(IEntityAdapter adapter, int iD) {
            // Only the key is set on this throwaway instance; all other fields stay empty, so the
            // delete can identify the row by ID alone.
            BuchungsjournalItem item = new BuchungsjournalItem();
            item.ID = iD;
            // Failure is reported through the Result rather than thrown, so a missing row or a
            // refused delete both come back as false and the caller cannot tell them apart.
            var result = adapter.TryDelete(item);
            return result.IsSucceeded;
        }
        #endregion //Object_Data_Provider

		#region Constrained

		/// <summary> 
		/// Updates the un-typed constrained data within the entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity) {
		}

		#endregion //Constrained
	}     
}
