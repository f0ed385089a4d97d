using System;
using System.ComponentModel;
using System.Data;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main {
    /// <summary>
	/// Represents a single entity of the OfficeLine data model.
	/// </summary>
	[Serializable()]    
	public class TempDatevExportBeschriftungenItem : EntityItem {

		
        #region 'Constant Definitions'

		/// <summary>
		/// Rows are keyed by ConnID alone; there is no Mandant column, so labels are not separated
		/// per client.
		/// </summary>
		public  const string    ConnIDFieldID       = "ConnID";
		public  const string    KennziffFieldID       = "Kennziff";
		public  const string    TextFieldID       = "Text";
		public  const string    ReportTANFieldID       = "ReportTAN";
		public  const string    ErstellungsdatumFieldID       = "Erstellungsdatum";
		public  const string    TimestampFieldID       = "Timestamp";
		
        #endregion

		/// <summary>
		/// Создать объект TempDatevExportBeschriftungenItem.
		/// </summary>
		public TempDatevExportBeschriftungenItem() { }
        
        /// <summary>
        /// Copy constructor.
        /// </summary>
        /// <param name="source">The item to copy from.</param>
        public TempDatevExportBeschriftungenItem(TempDatevExportBeschriftungenItem source) 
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
        /// Gets the Kennziff value.
        /// </summary>
		public string Kennziff {
			get {
				// The nullable getter keeps a missing Kennziff distinct from an empty string;
				// KennziffValue uses GetString instead.
				return this.GetNullableString(KennziffFieldID);
			}
			set {
				this[KennziffFieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for string item Kennziff.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string KennziffValue {
			get {
				return this.GetString(KennziffFieldID);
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
				// ReportTAN is nullable; ReportTANValue below reads the same field through the
				// non-nullable GetInt32.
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
				// Erstellungsdatum may be null; ErstellungsdatumValue reads it through the
				// non-nullable GetDateTime.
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
            get { return typeof(TempDatevExportBeschriftungenItem); }
        }

        #endregion 'EntityItem overrides'
        #region 'Methods'
    	
        /// <summary>
		/// Creates an instance of 'TempDatevExportBeschriftungenItem'.
		/// </summary>
        /// <param name="adapter">The adapter, which will be a hosted in a new object.</param>
		/// <returns>Returns the new entity.</returns>
		public static TempDatevExportBeschriftungenItem Create(IEntityAdapter adapter) {
			// Only Create is offered here; this entity has no key-based Fetch or Delete, so rows
			// are reached through the set.
			return new TempDatevExportBeschriftungenItem() { Adapter = adapter };
		}
		
        #endregion
		
        /// <summary>
        /// Intentionally empty: no child entities depend on this one.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) {}

	}

    /// <summary>
    /// Represents a strong typed collection of TempDatevExportBeschriftungenItem items.
    /// </summary>
	[Serializable()]    
	public class TempDatevExportBeschriftungenSet : EntitySet<TempDatevExportBeschriftungenItem> {
		
        /// <summary>
		/// Create an instance of TempDatevExportBeschriftungenSet.
		/// </summary>
		public TempDatevExportBeschriftungenSet() { }        
        
        #region 'EntitySet<TempDatevExportBeschriftungenItem> overrides'
        
        /// <summary>
        /// Gets the type of this entity instance.
        /// </summary>
        public override Type EntityType {
            get { return typeof(TempDatevExportBeschriftungenItem); }
        }
        
        #endregion 'EntitySet<TempDatevExportBeschriftungenItem> overrides'

        #region 'Static Methods'

		/// <summary>
		/// Fetches the instance of an entity of type 'TempDatevExportBeschriftungenSet'.
		/// </summary>
		/// <param name="adapter">The adapter, which will be a hosted in a new object.</param>
		/// <returns>Returns the new entity.</returns>
		public static TempDatevExportBeschriftungenSet Fetch(IEntityAdapter adapter) {
			// The plain overload never reads uncommitted data.
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Fetches the instance of an entity of type 'TempDatevExportBeschriftungenSet'.
		/// </summary>
        /// <param name="adapter">The adapter, which will be a hosted in a new object.</param>
		/// <param name="uncommittedSnapshot">The flag determining whether the data read should allow to see uncommitted data.</param>
		/// <returns>Returns the new entity.</returns>
		public static TempDatevExportBeschriftungenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
			// No clause parameters are added, so the query has no filter here.
			return Fetch(adapter, parameters);
		}

        /// <summary>
		/// Fetches the instance of an entity of type 'TempDatevExportBeschriftungenSet'.
		/// </summary>
        /// <param name="adapter">The adapter, which will be a hosted in a new object.</param>
		/// <param name="parameters">The parameter set to use (load) the item.</param>
		/// <returns>Returns the new entity.</returns>
		public static TempDatevExportBeschriftungenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			// Pass a QueryParameterList with clause parameters, for example on ReportTAN, to
			// narrow the rows returned.
			return (TempDatevExportBeschriftungenSet) adapter.Fetch<TempDatevExportBeschriftungenSet>(parameters);
		}
		
		#endregion 'Static Methods'
		

	}
}
