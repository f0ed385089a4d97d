namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using Renlarex.OfficeLine.Data;
	
	
	/// <summary>
	/// Represents a strongly-typed in-memory cache of data.
	/// </summary>
	[global::System.Serializable()]
	public class TempRAVPosReportItem : EntityItem
	{
		
		#region FieldID Constants
		
		/// <summary>
		/// Represents the string identifier for the ConnID property.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";
		
		/// <summary>
		/// Represents the string identifier for the RahmenID property.
		/// </summary>
		public const string RahmenIDFieldID = "RahmenID";
		
		/// <summary>
		/// Represents the string identifier for the Mode property.
		/// </summary>
		public const string ModeFieldID = "Mode";
		
		/// <summary>
		/// Represents the string identifier for the ReportPosID property.
		/// </summary>
		public const string ReportPosIDFieldID = "ReportPosID";
		
		/// <summary>
		/// Represents the string identifier for the Mandant property.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		
		/// <summary>
		/// Represents the string identifier for the RAVPosDatum property.
		/// </summary>
		public const string RAVPosDatumFieldID = "RAVPosDatum";
		
		/// <summary>
		/// Represents the string identifier for the RAVPosTyp property.
		/// </summary>
		public const string RAVPosTypFieldID = "RAVPosTyp";
		
		/// <summary>
		/// Represents the string identifier for the RAVZahlType property.
		/// </summary>
		public const string RAVZahlTypeFieldID = "RAVZahlType";
		
		/// <summary>
		/// Represents the string identifier for the RAVPosBelegjahr property.
		/// </summary>
		public const string RAVPosBelegjahrFieldID = "RAVPosBelegjahr";
		
		/// <summary>
		/// Represents the string identifier for the RAVPosBelegnr property.
		/// </summary>
		public const string RAVPosBelegnrFieldID = "RAVPosBelegnr";
		
		/// <summary>
		/// Represents the string identifier for the RAVPosVorgang property.
		/// </summary>
		public const string RAVPosVorgangFieldID = "RAVPosVorgang";
		
		/// <summary>
		/// Represents the string identifier for the RAVPosDetails property.
		/// </summary>
		public const string RAVPosDetailsFieldID = "RAVPosDetails";
		
		/// <summary>
		/// Represents the string identifier for the RAVPosMenge property.
		/// </summary>
		public const string RAVPosMengeFieldID = "RAVPosMenge";
		
		/// <summary>
		/// Represents the string identifier for the RAVPosOffeneMenge property.
		/// </summary>
		public const string RAVPosOffeneMengeFieldID = "RAVPosOffeneMenge";
		
		/// <summary>
		/// Represents the string identifier for the RAVPosDispo property.
		/// </summary>
		public const string RAVPosDispoFieldID = "RAVPosDispo";
		
		/// <summary>
		/// Represents the string identifier for the RAVPosLager property.
		/// </summary>
		public const string RAVPosLagerFieldID = "RAVPosLager";
		
		/// <summary>
		/// Represents the string identifier for the RAVPosVerfuegbar property.
		/// </summary>
		public const string RAVPosVerfuegbarFieldID = "RAVPosVerfuegbar";
		
		/// <summary>
		/// Represents the string identifier for the FZGeplantBME property.
		/// </summary>
		public const string FZGeplantBMEFieldID = "FZGeplantBME";
		
		/// <summary>
		/// Represents the string identifier for the FZSollBME property.
		/// </summary>
		public const string FZSollBMEFieldID = "FZSollBME";
		
		/// <summary>
		/// Represents the string identifier for the FZIstBME property.
		/// </summary>
		public const string FZIstBMEFieldID = "FZIstBME";
		
		/// <summary>
		/// Represents the string identifier for the Timestamp property.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion
		
		/// <summary>
		/// Initializes a new instance of the <see cref="TempRAVPosReportItem" /> class.
		/// </summary>
		public TempRAVPosReportItem() : 
				base()
		{
		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="TempRAVPosReportItem" /> class.
		/// </summary>
		public TempRAVPosReportItem(int connID, int rahmenID, short mode, int reportPosID, short mandant)
		{
			// The five key values are written through the property setters, so an item built here
			// carries the same key the Fetch and Delete helpers query by.
			this.ConnID = connID;
			this.RahmenID = rahmenID;
			this.Mode = mode;
			this.ReportPosID = reportPosID;
			this.Mandant = mandant;
		}
		
		/// <summary>
		/// Clone Initializer 
		/// </summary>
		public TempRAVPosReportItem(TempRAVPosReportItem source) : 
				base()
		{
			// Clone copies field values from the source; the adapter is not set here, so a clone
			// needs one assigned before it can reach the database.
			this.Clone(source);		
		}
		
		#region Basic Properties
		
		/// <summary>
		/// Gets or sets the ConnID.
		/// </summary>
		public int ConnID
		{
			get
			{
				// Each property reads and writes its column by the string constant above, so
				// renaming a constant changes which column is used while the property name stays
				// the same.
				return this.GetInt32(ConnIDFieldID);
			}
			set
			{
				this[ConnIDFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets or sets the RahmenID.
		/// </summary>
		public int RahmenID
		{
			get
			{
				return this.GetInt32(RahmenIDFieldID);
			}
			set
			{
				this[RahmenIDFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets or sets the Mode.
		/// </summary>
		public short Mode
		{
			get
			{
				return this.GetInt16(ModeFieldID);
			}
			set
			{
				this[ModeFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets or sets the ReportPosID.
		/// </summary>
		public int ReportPosID
		{
			get
			{
				return this.GetInt32(ReportPosIDFieldID);
			}
			set
			{
				this[ReportPosIDFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets or sets the Mandant.
		/// </summary>
		public short Mandant
		{
			get
			{
				return this.GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets or sets the RAVPosDatum.
		/// </summary>
		public System.Nullable<System.DateTime> RAVPosDatum
		{
			get
			{
				// The nullable getter returns null for an unset date; RAVPosDatumValue reads the
				// same field without the null case.
				return this.GetNullableDateTime(RAVPosDatumFieldID);
			}
			set
			{
				this[RAVPosDatumFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets RAVPosDatum and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public System.DateTime RAVPosDatumValue
		{
			get
			{
				// Reads the same field as RAVPosDatum but returns a plain DateTime, so callers
				// that need to tell an unset date apart should use the nullable property.
				return this.GetDateTime(RAVPosDatumFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the RAVPosTyp.
		/// </summary>
		public string RAVPosTyp
		{
			get
			{
				// GetNullableString keeps null apart from a stored string; RAVPosTypValue reads
				// the same field through GetString instead.
				return this.GetNullableString(RAVPosTypFieldID);
			}
			set
			{
				this[RAVPosTypFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets RAVPosTyp and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public string RAVPosTypValue
		{
			get
			{
				return this.GetString(RAVPosTypFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the RAVZahlType.
		/// </summary>
		public short RAVZahlType
		{
			get
			{
				// RAVZahlType, RAVPosBelegjahr, RAVPosBelegnr and RAVPosVorgang are non-nullable,
				// so they have no separate Value accessor.
				return this.GetInt16(RAVZahlTypeFieldID);
			}
			set
			{
				this[RAVZahlTypeFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets or sets the RAVPosBelegjahr.
		/// </summary>
		public short RAVPosBelegjahr
		{
			get
			{
				return this.GetInt16(RAVPosBelegjahrFieldID);
			}
			set
			{
				this[RAVPosBelegjahrFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets or sets the RAVPosBelegnr.
		/// </summary>
		public int RAVPosBelegnr
		{
			get
			{
				return this.GetInt32(RAVPosBelegnrFieldID);
			}
			set
			{
				this[RAVPosBelegnrFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets or sets the RAVPosVorgang.
		/// </summary>
		public int RAVPosVorgang
		{
			get
			{
				return this.GetInt32(RAVPosVorgangFieldID);
			}
			set
			{
				this[RAVPosVorgangFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets or sets the RAVPosDetails.
		/// </summary>
		public string RAVPosDetails
		{
			get
			{
				return this.GetNullableString(RAVPosDetailsFieldID);
			}
			set
			{
				this[RAVPosDetailsFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets RAVPosDetails and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public string RAVPosDetailsValue
		{
			get
			{
				return this.GetString(RAVPosDetailsFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the RAVPosMenge.
		/// </summary>
		public System.Nullable<decimal> RAVPosMenge
		{
			get
			{
				// The quantity fields are nullable decimals so an absent amount stays distinct
				// from zero; the matching Value properties read them through GetDecimal.
				return this.GetNullableDecimal(RAVPosMengeFieldID);
			}
			set
			{
				this[RAVPosMengeFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets RAVPosMenge and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public decimal RAVPosMengeValue
		{
			get
			{
				return this.GetDecimal(RAVPosMengeFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the RAVPosOffeneMenge.
		/// </summary>
		public System.Nullable<decimal> RAVPosOffeneMenge
		{
			get
			{
				return this.GetNullableDecimal(RAVPosOffeneMengeFieldID);
			}
			set
			{
				this[RAVPosOffeneMengeFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets RAVPosOffeneMenge and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public decimal RAVPosOffeneMengeValue
		{
			get
			{
				return this.GetDecimal(RAVPosOffeneMengeFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the RAVPosDispo.
		/// </summary>
		public System.Nullable<decimal> RAVPosDispo
		{
			get
			{
				return this.GetNullableDecimal(RAVPosDispoFieldID);
			}
			set
			{
				this[RAVPosDispoFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets RAVPosDispo and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public decimal RAVPosDispoValue
		{
			get
			{
				return this.GetDecimal(RAVPosDispoFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the RAVPosLager.
		/// </summary>
		public System.Nullable<decimal> RAVPosLager
		{
			get
			{
				return this.GetNullableDecimal(RAVPosLagerFieldID);
			}
			set
			{
				this[RAVPosLagerFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets RAVPosLager and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public decimal RAVPosLagerValue
		{
			get
			{
				return this.GetDecimal(RAVPosLagerFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the RAVPosVerfuegbar.
		/// </summary>
		public System.Nullable<decimal> RAVPosVerfuegbar
		{
			get
			{
				return this.GetNullableDecimal(RAVPosVerfuegbarFieldID);
			}
			set
			{
				this[RAVPosVerfuegbarFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets RAVPosVerfuegbar and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public decimal RAVPosVerfuegbarValue
		{
			get
			{
				return this.GetDecimal(RAVPosVerfuegbarFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the FZGeplantBME.
		/// </summary>
		public System.Nullable<decimal> FZGeplantBME
		{
			get
			{
				return this.GetNullableDecimal(FZGeplantBMEFieldID);
			}
			set
			{
				this[FZGeplantBMEFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets FZGeplantBME and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public decimal FZGeplantBMEValue
		{
			get
			{
				return this.GetDecimal(FZGeplantBMEFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the FZSollBME.
		/// </summary>
		public System.Nullable<decimal> FZSollBME
		{
			get
			{
				return this.GetNullableDecimal(FZSollBMEFieldID);
			}
			set
			{
				this[FZSollBMEFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets FZSollBME and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public decimal FZSollBMEValue
		{
			get
			{
				return this.GetDecimal(FZSollBMEFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the FZIstBME.
		/// </summary>
		public System.Nullable<decimal> FZIstBME
		{
			get
			{
				return this.GetNullableDecimal(FZIstBMEFieldID);
			}
			set
			{
				this[FZIstBMEFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets FZIstBME and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public decimal FZIstBMEValue
		{
			get
			{
				return this.GetDecimal(FZIstBMEFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the Timestamp.
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				// Timestamp is hidden from binding and browsing; it is carried as raw bytes and is
				// not meant to be edited in the UI.
				return this.GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}
		#endregion
		
		/// <summary>
		/// Gets the entity type.
		/// </summary>
		public override global::System.Type EntityType
		{
			get
			{
				// Reports the concrete item type to the base class, which uses it in place of
				// GetType() for this entity.
				return typeof(TempRAVPosReportItem);
			}
		}
		
		
		#region Create Methods 
		
		/// <summary>
		/// Create Method
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to use for database operations.</param>
		/// <param name="connID">A <see cref="int" /> object.</param>
		/// <param name="rahmenID">A <see cref="int" /> object.</param>
		/// <param name="mode">A <see cref="short" /> object.</param>
		/// <param name="reportPosID">A <see cref="int" /> object.</param>
		/// <param name="mandant">A <see cref="short" /> object.</param>
		public static TempRAVPosReportItem Create(IEntityAdapter adapter, int connID, int rahmenID, short mode, int reportPosID, short mandant)
		{
			// Only the key columns are set, so every other field of the new item stays unset until
			// assigned; the adapter is attached so later saves know where to go.
			return new TempRAVPosReportItem(connID, rahmenID, mode, reportPosID, mandant) 
			{
				Adapter = adapter
			};
		}
		
		#endregion Create Methods 
			
		#region Fetch Methods
		
		/// <summary>
		/// Fetch Method
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to use for database operations.</param>
		/// <param name="connID">A <see cref="int" /> object.</param>
		/// <param name="rahmenID">A <see cref="int" /> object.</param>
		/// <param name="mode">A <see cref="short" /> object.</param>
		/// <param name="reportPosID">A <see cref="int" /> object.</param>
		/// <param name="mandant">A <see cref="short" /> object.</param>
		public static TempRAVPosReportItem Fetch(IEntityAdapter adapter, int connID, int rahmenID, short mode, int reportPosID, short mandant)
		{
			// Defaults to a normal locked read; pass true to the overload below to read without
			// waiting on locks.
			return TempRAVPosReportItem.Fetch(adapter, connID, rahmenID, mode, reportPosID, mandant, false);
		}
		
		/// <summary>
		/// Fetch Method
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to use for database operations.</param>
		/// <param name="connID">A <see cref="int" /> object.</param>
		/// <param name="rahmenID">A <see cref="int" /> object.</param>
		/// <param name="mode">A <see cref="short" /> object.</param>
		/// <param name="reportPosID">A <see cref="int" /> object.</param>
		/// <param name="mandant">A <see cref="short" /> object.</param>
		/// <param name="uncommittedSnapshot">Whether to ignore lock state.</param>
		public static TempRAVPosReportItem Fetch(IEntityAdapter adapter, int connID, int rahmenID, short mode, int reportPosID, short mandant, bool uncommittedSnapshot)
		{
			// The key is the combination of ConnID, RahmenID, Mode, ReportPosID and Mandant; all
			// five are added as clause parameters so the query matches one row only.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(RahmenIDFieldID, rahmenID);
			parameters.AddClauseParameter(ModeFieldID, mode);
			parameters.AddClauseParameter(ReportPosIDFieldID, reportPosID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return TempRAVPosReportItem.Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetch Method
		/// </summary>
		/// <param name="adapter">The IEntityAdapter to use for database operations.</param>
		/// <param name="parameters">A QueryParameterList used to drive the Fetch.</param>
		public static TempRAVPosReportItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Whatever the adapter returns for no match is passed through unchanged.
			return adapter.Fetch<TempRAVPosReportItem>(parameters);
		}
		
		#endregion Fetch Methods
		
		#region Delete Method
		
		/// <summary>
		/// Delete Method
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to use for database operations.</param>
		/// <param name="connID">A <see cref="int" /> object.</param>
		/// <param name="rahmenID">A <see cref="int" /> object.</param>
		/// <param name="mode">A <see cref="short" /> object.</param>
		/// <param name="reportPosID">A <see cref="int" /> object.</param>
		/// <param name="mandant">A <see cref="short" /> object.</param>
		public static bool Delete(IEntityAdapter adapter, int connID, int rahmenID, short mode, int reportPosID, short mandant)
		{
			// Initialize a new entity item
			TempRAVPosReportItem item = new TempRAVPosReportItem(connID, rahmenID, mode, reportPosID, mandant);
			// try to perform the delete
			return adapter.TryDelete(item).IsSucceeded;
		}
		
		#endregion Delete Method
		
		/// <summary>
		/// Updates linked entities constrained by the specified child entity's id.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			
		}
	}
}
