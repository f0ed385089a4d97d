using System;
using System.ComponentModel;
using System.Data;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main {
    /// <summary>
	/// Represents a single entity of the OfficeLine data model.
	/// </summary>
	[Serializable()]    
	public class TempDatevExportItem : EntityItem {

		
        #region 'Constant Definitions'

		/// <summary>
		/// Every export column apart from ConnID, ReportTAN, Erstellungsdatum and Timestamp is
		/// stored as a string, including amounts, dates and tax rate.
		/// </summary>
		public  const string    ConnIDFieldID       = "ConnID";
		public  const string    BuchungsbetragFieldID       = "Buchungsbetrag";
		public  const string    GegenKtoFieldID       = "GegenKto";
		public  const string    Belegfeld1FieldID       = "Belegfeld1";
		public  const string    Belegfeld2FieldID       = "Belegfeld2";
		public  const string    BelegdatumFieldID       = "Belegdatum";
		public  const string    KtoFieldID       = "Kto";
		public  const string    KOST1FieldID       = "KOST1";
		public  const string    KOST2FieldID       = "KOST2";
		public  const string    WKZFieldID       = "WKZ";
		public  const string    BuchungstextFieldID       = "Buchungstext";
		public  const string    BuchungsbetragBWFieldID       = "BuchungsbetragBW";
		public  const string    UStIDFieldID       = "UStID";
		public  const string    StSatzFieldID       = "StSatz";
		public  const string    BuchungsschluesselFieldID       = "Buchungsschluessel";
		public  const string    ReportTANFieldID       = "ReportTAN";
		public  const string    ErstellungsdatumFieldID       = "Erstellungsdatum";
		public  const string    TimestampFieldID       = "Timestamp";
		
        #endregion

		/// <summary>
		/// Создать объект TempDatevExportItem.
		/// </summary>
		public TempDatevExportItem() { }
        
        /// <summary>
        /// Copy constructor.
        /// </summary>
        /// <param name="source">The item to copy from.</param>
        public TempDatevExportItem(TempDatevExportItem source) 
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
        /// Gets the Buchungsbetrag value.
        /// </summary>
		public string Buchungsbetrag {
			get {
				// Buchungsbetrag is a string here, while the error log stores the same-named field
				// as decimal; converting between the two is up to the caller.
				return this.GetNullableString(BuchungsbetragFieldID);
			}
			set {
				this[BuchungsbetragFieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for string item Buchungsbetrag.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string BuchungsbetragValue {
			get {
				return this.GetString(BuchungsbetragFieldID);
			}
		}

        /// <summary>
        /// Gets the GegenKto value.
        /// </summary>
		public string GegenKto {
			get {
				return this.GetNullableString(GegenKtoFieldID);
			}
			set {
				this[GegenKtoFieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for string item GegenKto.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string GegenKtoValue {
			get {
				return this.GetString(GegenKtoFieldID);
			}
		}

        /// <summary>
        /// Gets the Belegfeld1 value.
        /// </summary>
		public string Belegfeld1 {
			get {
				return this.GetNullableString(Belegfeld1FieldID);
			}
			set {
				this[Belegfeld1FieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for string item Belegfeld1.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string Belegfeld1Value {
			get {
				return this.GetString(Belegfeld1FieldID);
			}
		}

        /// <summary>
        /// Gets the Belegfeld2 value.
        /// </summary>
		public string Belegfeld2 {
			get {
				return this.GetNullableString(Belegfeld2FieldID);
			}
			set {
				this[Belegfeld2FieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for string item Belegfeld2.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string Belegfeld2Value {
			get {
				return this.GetString(Belegfeld2FieldID);
			}
		}

        /// <summary>
        /// Gets the Belegdatum value.
        /// </summary>
		public string Belegdatum {
			get {
				// Belegdatum is stored as a string, so no date checking happens in this entity.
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
        /// Gets the Kto value.
        /// </summary>
		public string Kto {
			get {
				return this.GetNullableString(KtoFieldID);
			}
			set {
				this[KtoFieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for string item Kto.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string KtoValue {
			get {
				return this.GetString(KtoFieldID);
			}
		}

        /// <summary>
        /// Gets the KOST1 value.
        /// </summary>
		public string KOST1 {
			get {
				return this.GetNullableString(KOST1FieldID);
			}
			set {
				this[KOST1FieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for string item KOST1.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string KOST1Value {
			get {
				return this.GetString(KOST1FieldID);
			}
		}

        /// <summary>
        /// Gets the KOST2 value.
        /// </summary>
		public string KOST2 {
			get {
				return this.GetNullableString(KOST2FieldID);
			}
			set {
				this[KOST2FieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for string item KOST2.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string KOST2Value {
			get {
				return this.GetString(KOST2FieldID);
			}
		}

        /// <summary>
        /// Gets the WKZ value.
        /// </summary>
		public string WKZ {
			get {
				return this.GetNullableString(WKZFieldID);
			}
			set {
				this[WKZFieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for string item WKZ.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string WKZValue {
			get {
				return this.GetString(WKZFieldID);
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
        /// Gets the BuchungsbetragBW value.
        /// </summary>
		public string BuchungsbetragBW {
			get {
				// Stored as a string just like Buchungsbetrag.
				return this.GetNullableString(BuchungsbetragBWFieldID);
			}
			set {
				this[BuchungsbetragBWFieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for string item BuchungsbetragBW.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string BuchungsbetragBWValue {
			get {
				return this.GetString(BuchungsbetragBWFieldID);
			}
		}

        /// <summary>
        /// Gets the UStID value.
        /// </summary>
		public string UStID {
			get {
				return this.GetNullableString(UStIDFieldID);
			}
			set {
				this[UStIDFieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for string item UStID.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string UStIDValue {
			get {
				return this.GetString(UStIDFieldID);
			}
		}

        /// <summary>
        /// Gets the StSatz value.
        /// </summary>
		public string StSatz {
			get {
				// The tax rate is stored as a string, so no numeric range is checked here.
				return this.GetNullableString(StSatzFieldID);
			}
			set {
				this[StSatzFieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for string item StSatz.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string StSatzValue {
			get {
				return this.GetString(StSatzFieldID);
			}
		}

        /// <summary>
        /// Gets the Buchungsschluessel value.
        /// </summary>
		public string Buchungsschluessel {
			get {
				return this.GetNullableString(BuchungsschluesselFieldID);
			}
			set {
				this[BuchungsschluesselFieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for string item Buchungsschluessel.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string BuchungsschluesselValue {
			get {
				return this.GetString(BuchungsschluesselFieldID);
			}
		}

        /// <summary>
        /// Gets the ReportTAN value.
        /// </summary>
		public int? ReportTAN {
			get {
				// ReportTAN is nullable; ReportTANValue below reads it through the non-nullable
				// GetInt32.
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
            get { return typeof(TempDatevExportItem); }
        }

        #endregion 'EntityItem overrides'
        #region 'Methods'
    	
        /// <summary>
		/// Creates an instance of 'TempDatevExportItem'.
		/// </summary>
        /// <param name="adapter">The adapter, which will be a hosted in a new object.</param>
		/// <returns>Returns the new entity.</returns>
		public static TempDatevExportItem Create(IEntityAdapter adapter) {
			// Only Create is offered; single rows have no key-based Fetch or Delete and are
			// handled through the set.
			return new TempDatevExportItem() { Adapter = adapter };
		}
		
        #endregion
		
        /// <summary>
        /// Intentionally empty: no child entities depend on this one.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) {}

	}

    /// <summary>
    /// Represents a strong typed collection of TempDatevExportItem items.
    /// </summary>
	[Serializable()]    
	public class TempDatevExportSet : EntitySet<TempDatevExportItem> {
		
        /// <summary>
		/// Create an instance of TempDatevExportSet.
		/// </summary>
		public TempDatevExportSet() { }        
        
        #region 'EntitySet<TempDatevExportItem> overrides'
        
        /// <summary>
        /// Gets the type of this entity instance.
        /// </summary>
        public override Type EntityType {
            get { return typeof(TempDatevExportItem); }
        }
        
        #endregion 'EntitySet<TempDatevExportItem> overrides'

        #region 'Static Methods'

		/// <summary>
		/// Fetches the instance of an entity of type 'TempDatevExportSet'.
		/// </summary>
		/// <param name="adapter">The adapter, which will be a hosted in a new object.</param>
		/// <returns>Returns the new entity.</returns>
		public static TempDatevExportSet Fetch(IEntityAdapter adapter) {
			// The plain overload never reads uncommitted data.
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Fetches the instance of an entity of type 'TempDatevExportSet'.
		/// </summary>
        /// <param name="adapter">The adapter, which will be a hosted in a new object.</param>
		/// <param name="uncommittedSnapshot">The flag determining whether the data read should allow to see uncommitted data.</param>
		/// <returns>Returns the new entity.</returns>
		public static TempDatevExportSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
			// No clause parameters are added, so the query has no filter here.
			return Fetch(adapter, parameters);
		}

        /// <summary>
		/// Fetches the instance of an entity of type 'TempDatevExportSet'.
		/// </summary>
        /// <param name="adapter">The adapter, which will be a hosted in a new object.</param>
		/// <param name="parameters">The parameter set to use (load) the item.</param>
		/// <returns>Returns the new entity.</returns>
		public static TempDatevExportSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			// Use this overload with clause parameters, for example ReportTAN, to limit the
			// result.
			return (TempDatevExportSet) adapter.Fetch<TempDatevExportSet>(parameters);
		}
		
		#endregion 'Static Methods'
		

	}
}
