namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using Renlarex.OfficeLine.Data;
	
	
	/// <summary>
	/// Represents a strongly-typed in-memory cache of data.
	/// </summary>
	[global::System.Serializable()]
	public class TempRAVReportItem : EntityItem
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
		/// Represents the string identifier for the Mandant property.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		
		/// <summary>
		/// Represents the string identifier for the ArtMatchcode property.
		/// </summary>
		public const string ArtMatchcodeFieldID = "ArtMatchcode";
		
		/// <summary>
		/// Represents the string identifier for the Variante property.
		/// </summary>
		public const string VarianteFieldID = "Variante";
		
		/// <summary>
		/// Represents the string identifier for the KtoName1 property.
		/// </summary>
		public const string KtoName1FieldID = "KtoName1";
		
		/// <summary>
		/// Represents the string identifier for the KtoName2 property.
		/// </summary>
		public const string KtoName2FieldID = "KtoName2";
		
		/// <summary>
		/// Represents the string identifier for the RAVBasismenge property.
		/// </summary>
		public const string RAVBasismengeFieldID = "RAVBasismenge";
		
		/// <summary>
		/// Represents the string identifier for the BasisNks property.
		/// </summary>
		public const string BasisNksFieldID = "BasisNks";
		
		/// <summary>
		/// Represents the string identifier for the BME property.
		/// </summary>
		public const string BMEFieldID = "BME";
		
		/// <summary>
		/// Represents the string identifier for the RAVMengeNks property.
		/// </summary>
		public const string RAVMengeNksFieldID = "RAVMengeNks";
		
		/// <summary>
		/// Represents the string identifier for the GesamtpreisFW property.
		/// </summary>
		public const string GesamtpreisFWFieldID = "GesamtpreisFW";
		
		/// <summary>
		/// Represents the string identifier for the GPreisFWNks property.
		/// </summary>
		public const string GPreisFWNksFieldID = "GPreisFWNks";
		
		/// <summary>
		/// Represents the string identifier for the GesamtpreisEW property.
		/// </summary>
		public const string GesamtpreisEWFieldID = "GesamtpreisEW";
		
		/// <summary>
		/// Represents the string identifier for the GPreisEWNks property.
		/// </summary>
		public const string GPreisEWNksFieldID = "GPreisEWNks";
		
		/// <summary>
		/// Represents the string identifier for the GeplantBME property.
		/// </summary>
		public const string GeplantBMEFieldID = "GeplantBME";
		
		/// <summary>
		/// Represents the string identifier for the SollBME property.
		/// </summary>
		public const string SollBMEFieldID = "SollBME";
		
		/// <summary>
		/// Represents the string identifier for the IstBME property.
		/// </summary>
		public const string IstBMEFieldID = "IstBME";
		
		/// <summary>
		/// Represents the string identifier for the Timestamp property.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion
		
		/// <summary>
		/// Initializes a new instance of the <see cref="TempRAVReportItem" /> class.
		/// </summary>
		public TempRAVReportItem() : 
				base()
		{
		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="TempRAVReportItem" /> class.
		/// </summary>
		public TempRAVReportItem(int connID, int rahmenID, short mode, short mandant)
		{
			// Only the four key values ConnID, RahmenID, Mode and Mandant are set; this table has
			// no position column in its key.
			this.ConnID = connID;
			this.RahmenID = rahmenID;
			this.Mode = mode;
			this.Mandant = mandant;
		}
		
		/// <summary>
		/// Clone Initializer 
		/// </summary>
		public TempRAVReportItem(TempRAVReportItem source) : 
				base()
		{
			// Clone copies field values only; assign an adapter before using the clone for
			// database work.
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
		/// Gets or sets the ArtMatchcode.
		/// </summary>
		public string ArtMatchcode
		{
			get
			{
				return this.GetNullableString(ArtMatchcodeFieldID);
			}
			set
			{
				this[ArtMatchcodeFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets ArtMatchcode and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public string ArtMatchcodeValue
		{
			get
			{
				return this.GetString(ArtMatchcodeFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the Variante.
		/// </summary>
		public string Variante
		{
			get
			{
				return this.GetNullableString(VarianteFieldID);
			}
			set
			{
				this[VarianteFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets Variante and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public string VarianteValue
		{
			get
			{
				return this.GetString(VarianteFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the KtoName1.
		/// </summary>
		public string KtoName1
		{
			get
			{
				return this.GetNullableString(KtoName1FieldID);
			}
			set
			{
				this[KtoName1FieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets KtoName1 and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public string KtoName1Value
		{
			get
			{
				return this.GetString(KtoName1FieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the KtoName2.
		/// </summary>
		public string KtoName2
		{
			get
			{
				return this.GetNullableString(KtoName2FieldID);
			}
			set
			{
				this[KtoName2FieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets KtoName2 and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public string KtoName2Value
		{
			get
			{
				return this.GetString(KtoName2FieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the RAVBasismenge.
		/// </summary>
		public System.Nullable<decimal> RAVBasismenge
		{
			get
			{
				return this.GetNullableDecimal(RAVBasismengeFieldID);
			}
			set
			{
				this[RAVBasismengeFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets RAVBasismenge and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public decimal RAVBasismengeValue
		{
			get
			{
				return this.GetDecimal(RAVBasismengeFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the BasisNks.
		/// </summary>
		public short BasisNks
		{
			get
			{
				// BasisNks, RAVMengeNks, GPreisFWNks and GPreisEWNks are plain shorts, so an unset
				// value reads as whatever GetInt16 returns rather than null.
				return this.GetInt16(BasisNksFieldID);
			}
			set
			{
				this[BasisNksFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets or sets the BME.
		/// </summary>
		public string BME
		{
			get
			{
				// BME is a string here, while the planned, target and actual quantities below are
				// decimals.
				return this.GetNullableString(BMEFieldID);
			}
			set
			{
				this[BMEFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets BME and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public string BMEValue
		{
			get
			{
				return this.GetString(BMEFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the RAVMengeNks.
		/// </summary>
		public short RAVMengeNks
		{
			get
			{
				return this.GetInt16(RAVMengeNksFieldID);
			}
			set
			{
				this[RAVMengeNksFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets or sets the GesamtpreisFW.
		/// </summary>
		public System.Nullable<decimal> GesamtpreisFW
		{
			get
			{
				// The FW and EW totals are separate nullable decimals, each with its own Nks field
				// stored beside it.
				return this.GetNullableDecimal(GesamtpreisFWFieldID);
			}
			set
			{
				this[GesamtpreisFWFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets GesamtpreisFW and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public decimal GesamtpreisFWValue
		{
			get
			{
				return this.GetDecimal(GesamtpreisFWFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the GPreisFWNks.
		/// </summary>
		public short GPreisFWNks
		{
			get
			{
				return this.GetInt16(GPreisFWNksFieldID);
			}
			set
			{
				this[GPreisFWNksFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets or sets the GesamtpreisEW.
		/// </summary>
		public System.Nullable<decimal> GesamtpreisEW
		{
			get
			{
				return this.GetNullableDecimal(GesamtpreisEWFieldID);
			}
			set
			{
				this[GesamtpreisEWFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets GesamtpreisEW and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public decimal GesamtpreisEWValue
		{
			get
			{
				return this.GetDecimal(GesamtpreisEWFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the GPreisEWNks.
		/// </summary>
		public short GPreisEWNks
		{
			get
			{
				return this.GetInt16(GPreisEWNksFieldID);
			}
			set
			{
				this[GPreisEWNksFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets or sets the GeplantBME.
		/// </summary>
		public System.Nullable<decimal> GeplantBME
		{
			get
			{
				return this.GetNullableDecimal(GeplantBMEFieldID);
			}
			set
			{
				this[GeplantBMEFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets GeplantBME and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public decimal GeplantBMEValue
		{
			get
			{
				return this.GetDecimal(GeplantBMEFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the SollBME.
		/// </summary>
		public System.Nullable<decimal> SollBME
		{
			get
			{
				return this.GetNullableDecimal(SollBMEFieldID);
			}
			set
			{
				this[SollBMEFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets SollBME and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public decimal SollBMEValue
		{
			get
			{
				return this.GetDecimal(SollBMEFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the IstBME.
		/// </summary>
		public System.Nullable<decimal> IstBME
		{
			get
			{
				return this.GetNullableDecimal(IstBMEFieldID);
			}
			set
			{
				this[IstBMEFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets IstBME and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public decimal IstBMEValue
		{
			get
			{
				return this.GetDecimal(IstBMEFieldID);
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
				return typeof(TempRAVReportItem);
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
		/// <param name="mandant">A <see cref="short" /> object.</param>
		public static TempRAVReportItem Create(IEntityAdapter adapter, int connID, int rahmenID, short mode, short mandant)
		{
			// Sets only the four key fields and attaches the adapter; all report values must be
			// set before saving.
			return new TempRAVReportItem(connID, rahmenID, mode, mandant) 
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
		/// <param name="mandant">A <see cref="short" /> object.</param>
		public static TempRAVReportItem Fetch(IEntityAdapter adapter, int connID, int rahmenID, short mode, short mandant)
		{
			// Uses a locked read by default.
			return TempRAVReportItem.Fetch(adapter, connID, rahmenID, mode, mandant, false);
		}
		
		/// <summary>
		/// Fetch Method
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to use for database operations.</param>
		/// <param name="connID">A <see cref="int" /> object.</param>
		/// <param name="rahmenID">A <see cref="int" /> object.</param>
		/// <param name="mode">A <see cref="short" /> object.</param>
		/// <param name="mandant">A <see cref="short" /> object.</param>
		/// <param name="uncommittedSnapshot">Whether to ignore lock state.</param>
		public static TempRAVReportItem Fetch(IEntityAdapter adapter, int connID, int rahmenID, short mode, short mandant, bool uncommittedSnapshot)
		{
			// All four key parts are sent together; leaving one out could match several rows.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(RahmenIDFieldID, rahmenID);
			parameters.AddClauseParameter(ModeFieldID, mode);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return TempRAVReportItem.Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetch Method
		/// </summary>
		/// <param name="adapter">The IEntityAdapter to use for database operations.</param>
		/// <param name="parameters">A QueryParameterList used to drive the Fetch.</param>
		public static TempRAVReportItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempRAVReportItem>(parameters);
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
		/// <param name="mandant">A <see cref="short" /> object.</param>
		public static bool Delete(IEntityAdapter adapter, int connID, int rahmenID, short mode, short mandant)
		{
			// Initialize a new entity item
			TempRAVReportItem item = new TempRAVReportItem(connID, rahmenID, mode, mandant);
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
