using System;
using System.ComponentModel;
using System.Data;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main {
    /// <summary>
	/// Represents a single entity of the OfficeLine data model.
	/// </summary>
	[Serializable()]    
	public class TempDatevFehlerprotokollItem : EntityItem {

		
        #region 'Constant Definitions'

		/// <summary>
		/// Unlike the export row, Mandant and TAN are nullable here, and Buchungsbetrag is a
		/// decimal and not a string.
		/// </summary>
		public  const string    ConnIDFieldID       = "ConnID";
		public  const string    MandantFieldID       = "Mandant";
		public  const string    TANFieldID       = "TAN";
		public  const string    KtoSollFieldID       = "KtoSoll";
		public  const string    KtoHabenFieldID       = "KtoHaben";
		public  const string    BelegdatumFieldID       = "Belegdatum";
		public  const string    BelegnummerFieldID       = "Belegnummer";
		public  const string    BuchungstextFieldID       = "Buchungstext";
		public  const string    BuchungsbetragFieldID       = "Buchungsbetrag";
		public  const string    SteuerartFieldID       = "Steuerart";
		public  const string    SteuercodeFieldID       = "Steuercode";
		public  const string    FehlerFieldID       = "Fehler";
		public  const string    WarnungFieldID       = "Warnung";
		public  const string    TextFieldID       = "Text";
		public  const string    ReportTANFieldID       = "ReportTAN";
		public  const string    ErstellungsdatumFieldID       = "Erstellungsdatum";
		public  const string    TimestampFieldID       = "Timestamp";
		
        #endregion

		/// <summary>
		/// Создать объект TempDatevFehlerprotokollItem.
		/// </summary>
		public TempDatevFehlerprotokollItem() { }
        
        /// <summary>
        /// Copy constructor.
        /// </summary>
        /// <param name="source">The item to copy from.</param>
        public TempDatevFehlerprotokollItem(TempDatevFehlerprotokollItem source) 
           	{            
            	Clone(source);
        	}

        #region 'Properties'
        /// <summary>
        /// Gets the ConnID value.
        /// </summary>
		public int ConnID {
			get {
				return this.GetInt32(ConnIDFieldID);
			}
			set {
				this[ConnIDFieldID] = value;
			}
		}

        /// <summary>
        /// Gets the Mandant value.
        /// </summary>
		public short? Mandant {
			get {
				// Mandant may be null in this log; MandantValue reads the same field through the
				// non-nullable GetInt16.
				return this.GetNullableInt16(MandantFieldID);
			}
			set {
				this[MandantFieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for short integer item Mandant.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short MandantValue {
			get {
				return this.GetInt16(MandantFieldID);
			}
		}

        /// <summary>
        /// Gets the TAN value.
        /// </summary>
		public int? TAN {
			get {
				return this.GetNullableInt32(TANFieldID);
			}
			set {
				this[TANFieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for integer item TAN.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int TANValue {
			get {
				return this.GetInt32(TANFieldID);
			}
		}

        /// <summary>
        /// Gets the KtoSoll value.
        /// </summary>
		public string KtoSoll {
			get {
				return this.GetNullableString(KtoSollFieldID);
			}
			set {
				this[KtoSollFieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for string item KtoSoll.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string KtoSollValue {
			get {
				return this.GetString(KtoSollFieldID);
			}
		}

        /// <summary>
        /// Gets the KtoHaben value.
        /// </summary>
		public string KtoHaben {
			get {
				return this.GetNullableString(KtoHabenFieldID);
			}
			set {
				this[KtoHabenFieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for string item KtoHaben.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string KtoHabenValue {
			get {
				return this.GetString(KtoHabenFieldID);
			}
		}

        /// <summary>
        /// Gets the Belegdatum value.
        /// </summary>
		public string Belegdatum {
			get {
				return this.GetNullableString(BelegdatumFieldID);
			}
			set {
				this[BelegdatumFieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for string item Belegdatum.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string BelegdatumValue {
			get {
				return this.GetString(BelegdatumFieldID);
			}
		}

        /// <summary>
        /// Gets the Belegnummer value.
        /// </summary>
		public string Belegnummer {
			get {
				return this.GetNullableString(BelegnummerFieldID);
			}
			set {
				this[BelegnummerFieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for string item Belegnummer.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string BelegnummerValue {
			get {
				return this.GetString(BelegnummerFieldID);
			}
		}

        /// <summary>
        /// Gets the Buchungstext value.
        /// </summary>
		public string Buchungstext {
			get {
				return this.GetNullableString(BuchungstextFieldID);
			}
			set {
				this[BuchungstextFieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for string item Buchungstext.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string BuchungstextValue {
			get {
				return this.GetString(BuchungstextFieldID);
			}
		}

        /// <summary>
        /// Gets the Buchungsbetrag value.
        /// </summary>
		public decimal? Buchungsbetrag {
			get {
				// Kept as decimal, unlike the string amount in the export row.
				return this.GetNullableDecimal(BuchungsbetragFieldID);
			}
			set {
				this[BuchungsbetragFieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for decimal item Buchungsbetrag.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal BuchungsbetragValue {
			get {
				return this.GetDecimal(BuchungsbetragFieldID);
			}
		}

        /// <summary>
        /// Gets the Steuerart value.
        /// </summary>
		public string Steuerart {
			get {
				return this.GetNullableString(SteuerartFieldID);
			}
			set {
				this[SteuerartFieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for string item Steuerart.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string SteuerartValue {
			get {
				return this.GetString(SteuerartFieldID);
			}
		}

        /// <summary>
        /// Gets the Steuercode value.
        /// </summary>
		public short? Steuercode {
			get {
				return this.GetNullableInt16(SteuercodeFieldID);
			}
			set {
				this[SteuercodeFieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for short integer item Steuercode.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short SteuercodeValue {
			get {
				return this.GetInt16(SteuercodeFieldID);
			}
		}

        /// <summary>
        /// Gets the Fehler value.
        /// </summary>
		public short? Fehler {
			get {
				return this.GetNullableInt16(FehlerFieldID);
			}
			set {
				this[FehlerFieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for short integer item Fehler.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short FehlerValue {
			get {
				return this.GetInt16(FehlerFieldID);
			}
		}

        /// <summary>
        /// Gets the Warnung value.
        /// </summary>
		public bool Warnung {
			get {
				// Any non-zero stored value reads as true, so both -1 and 1 give true.
				return Convert.ToBoolean(this.GetInt16(WarnungFieldID));
			}
			set {
				// True is written as -1 and false as 0; readers comparing the column to 1 would
				// miss rows written here.
				if(value == true) {
					this[WarnungFieldID] = (short)-1;		
				}
				else {
					this[WarnungFieldID] = (short)0;		
				}
			}
		}

        /// <summary>
        /// Gets the Text value.
        /// </summary>
		public string Text {
			get {
				return this.GetNullableString(TextFieldID);
			}
			set {
				this[TextFieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for string item Text.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string TextValue {
			get {
				return this.GetString(TextFieldID);
			}
		}

        /// <summary>
        /// Gets the ReportTAN value.
        /// </summary>
		public int? ReportTAN {
			get {
				return this.GetNullableInt32(ReportTANFieldID);
			}
			set {
				this[ReportTANFieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for integer item ReportTAN.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int ReportTANValue {
			get {
				return this.GetInt32(ReportTANFieldID);
			}
		}

        /// <summary>
        /// Gets the Erstellungsdatum value.
        /// </summary>
		public DateTime? Erstellungsdatum {
			get {
				return this.GetNullableDateTime(ErstellungsdatumFieldID);
			}
			set {
				this[ErstellungsdatumFieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for date and time item Erstellungsdatum.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime ErstellungsdatumValue {
			get {
				return this.GetDateTime(ErstellungsdatumFieldID);
			}
		}
		
        [HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp {
			get {
				return this.GetBytes(TimestampFieldID);
			}
			set {
				this[TimestampFieldID] = value;
			}
		}

        #endregion

        #region 'EntityItem overrides'

        /// <summary>
        /// Gets the type of this entity instance.
        /// </summary>
        public override Type EntityType {
            get { return typeof(TempDatevFehlerprotokollItem); }
        }

        #endregion 'EntityItem overrides'
        #region 'Methods'
    	
        /// <summary>
		/// Creates an instance of 'TempDatevFehlerprotokollItem'.
		/// </summary>
        /// <param name="adapter">The adapter, which will be a hosted in a new object.</param>
		/// <returns>Returns the new entity.</returns>
		public static TempDatevFehlerprotokollItem Create(IEntityAdapter adapter) {
			// Only Create is offered, and no set class is defined for this entity.
			return new TempDatevFehlerprotokollItem() { Adapter = adapter };
		}
		
        #endregion
		
        /// <summary>
        /// Intentionally empty: no child entities depend on this one.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) {}

	}

}
