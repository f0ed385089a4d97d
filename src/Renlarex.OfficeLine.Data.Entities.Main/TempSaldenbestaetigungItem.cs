namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using Renlarex.OfficeLine.Data;
	
	
	/// <summary>
	/// Represents a strongly-typed in-memory cache of data.
	/// </summary>
	[global::System.Serializable()]
	public class TempSaldenbestaetigungItem : EntityItem
	{
		
		#region FieldID Constants
		
		/// <summary>
		/// Represents the string identifier for the ConnID property.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";
		
		/// <summary>
		/// Represents the string identifier for the Adresse property.
		/// </summary>
		public const string AdresseFieldID = "Adresse";
		
		/// <summary>
		/// Represents the string identifier for the KtoKo property.
		/// </summary>
		public const string KtoKoFieldID = "KtoKo";
		
		/// <summary>
		/// Represents the string identifier for the SaldoEW property.
		/// </summary>
		public const string SaldoEWFieldID = "SaldoEW";
		
		/// <summary>
		/// Represents the string identifier for the AdresseFormatiert property.
		/// </summary>
		public const string AdresseFormatiertFieldID = "AdresseFormatiert";
		
		/// <summary>
		/// Represents the string identifier for the MandantAdresseFormatiert property.
		/// </summary>
		public const string MandantAdresseFormatiertFieldID = "MandantAdresseFormatiert";
		
		/// <summary>
		/// Represents the string identifier for the TobitFax property.
		/// </summary>
		public const string TobitFaxFieldID = "TobitFax";
		
		/// <summary>
		/// Represents the string identifier for the FruehesteBelegnummer property.
		/// </summary>
		public const string FruehesteBelegnummerFieldID = "FruehesteBelegnummer";
		
		/// <summary>
		/// Represents the string identifier for the FruehesteMahnstufe property.
		/// </summary>
		public const string FruehesteMahnstufeFieldID = "FruehesteMahnstufe";
		
		/// <summary>
		/// Represents the string identifier for the FruehesteFaelligkeit property.
		/// </summary>
		public const string FruehesteFaelligkeitFieldID = "FruehesteFaelligkeit";
		
		/// <summary>
		/// Represents the string identifier for the FruehesteDatum property.
		/// </summary>
		public const string FruehesteDatumFieldID = "FruehesteDatum";
		
		/// <summary>
		/// Represents the string identifier for the FruehesteKontokorrent property.
		/// </summary>
		public const string FruehesteKontokorrentFieldID = "FruehesteKontokorrent";
		
		/// <summary>
		/// Represents the string identifier for the Timestamp property.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion
		
		/// <summary>
		/// Initializes a new instance of the <see cref="TempSaldenbestaetigungItem" /> class.
		/// </summary>
		public TempSaldenbestaetigungItem() : 
				base()
		{
		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="TempSaldenbestaetigungItem" /> class.
		/// </summary>
		public TempSaldenbestaetigungItem(int connID, int adresse, string ktoKo)
		{
			// The key is ConnID, Adresse and KtoKo; unlike the report tables there is no Mandant
			// column in it.
			this.ConnID = connID;
			this.Adresse = adresse;
			this.KtoKo = ktoKo;
		}
		
		/// <summary>
		/// Clone Initializer 
		/// </summary>
		public TempSaldenbestaetigungItem(TempSaldenbestaetigungItem source) : 
				base()
		{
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
		/// Gets or sets the Adresse.
		/// </summary>
		public int Adresse
		{
			get
			{
				return this.GetInt32(AdresseFieldID);
			}
			set
			{
				this[AdresseFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets or sets the KtoKo.
		/// </summary>
		public string KtoKo
		{
			get
			{
				// KtoKo is read through GetString rather than GetNullableString because it is part
				// of the key; there is no nullable variant of it.
				return this.GetString(KtoKoFieldID);
			}
			set
			{
				this[KtoKoFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets or sets the SaldoEW.
		/// </summary>
		public System.Nullable<decimal> SaldoEW
		{
			get
			{
				// A null SaldoEW means no balance was stored; SaldoEWValue reads the same field
				// without the null case.
				return this.GetNullableDecimal(SaldoEWFieldID);
			}
			set
			{
				this[SaldoEWFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets SaldoEW and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public decimal SaldoEWValue
		{
			get
			{
				return this.GetDecimal(SaldoEWFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the AdresseFormatiert.
		/// </summary>
		public string AdresseFormatiert
		{
			get
			{
				return this.GetNullableString(AdresseFormatiertFieldID);
			}
			set
			{
				this[AdresseFormatiertFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets AdresseFormatiert and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public string AdresseFormatiertValue
		{
			get
			{
				return this.GetString(AdresseFormatiertFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the MandantAdresseFormatiert.
		/// </summary>
		public string MandantAdresseFormatiert
		{
			get
			{
				return this.GetNullableString(MandantAdresseFormatiertFieldID);
			}
			set
			{
				this[MandantAdresseFormatiertFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets MandantAdresseFormatiert and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public string MandantAdresseFormatiertValue
		{
			get
			{
				return this.GetString(MandantAdresseFormatiertFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the TobitFax.
		/// </summary>
		public string TobitFax
		{
			get
			{
				return this.GetNullableString(TobitFaxFieldID);
			}
			set
			{
				this[TobitFaxFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets TobitFax and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public string TobitFaxValue
		{
			get
			{
				return this.GetString(TobitFaxFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the FruehesteBelegnummer.
		/// </summary>
		public string FruehesteBelegnummer
		{
			get
			{
				return this.GetNullableString(FruehesteBelegnummerFieldID);
			}
			set
			{
				this[FruehesteBelegnummerFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets FruehesteBelegnummer and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public string FruehesteBelegnummerValue
		{
			get
			{
				return this.GetString(FruehesteBelegnummerFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the FruehesteMahnstufe.
		/// </summary>
		public System.Nullable<short> FruehesteMahnstufe
		{
			get
			{
				// FruehesteMahnstufe is a nullable short; FruehesteMahnstufeValue reads it without
				// the null case.
				return this.GetNullableInt16(FruehesteMahnstufeFieldID);
			}
			set
			{
				this[FruehesteMahnstufeFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets FruehesteMahnstufe and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public short FruehesteMahnstufeValue
		{
			get
			{
				return this.GetInt16(FruehesteMahnstufeFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the FruehesteFaelligkeit.
		/// </summary>
		public System.Nullable<System.DateTime> FruehesteFaelligkeit
		{
			get
			{
				return this.GetNullableDateTime(FruehesteFaelligkeitFieldID);
			}
			set
			{
				this[FruehesteFaelligkeitFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets FruehesteFaelligkeit and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public System.DateTime FruehesteFaelligkeitValue
		{
			get
			{
				return this.GetDateTime(FruehesteFaelligkeitFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the FruehesteDatum.
		/// </summary>
		public System.Nullable<System.DateTime> FruehesteDatum
		{
			get
			{
				return this.GetNullableDateTime(FruehesteDatumFieldID);
			}
			set
			{
				this[FruehesteDatumFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets FruehesteDatum and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public System.DateTime FruehesteDatumValue
		{
			get
			{
				return this.GetDateTime(FruehesteDatumFieldID);
			}
		}
		
		/// <summary>
		/// Gets or sets the FruehesteKontokorrent.
		/// </summary>
		public string FruehesteKontokorrent
		{
			get
			{
				return this.GetNullableString(FruehesteKontokorrentFieldID);
			}
			set
			{
				this[FruehesteKontokorrentFieldID] = value;
			}
		}
		
		/// <summary>
		/// Gets FruehesteKontokorrent and is not Nullable
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public string FruehesteKontokorrentValue
		{
			get
			{
				return this.GetString(FruehesteKontokorrentFieldID);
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
				return typeof(TempSaldenbestaetigungItem);
			}
		}
		
		
		#region Create Methods 
		
		/// <summary>
		/// Create Method
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to use for database operations.</param>
		/// <param name="connID">A <see cref="int" /> object.</param>
		/// <param name="adresse">A <see cref="int" /> object.</param>
		/// <param name="ktoKo">A <see cref="string" /> object.</param>
		public static TempSaldenbestaetigungItem Create(IEntityAdapter adapter, int connID, int adresse, string ktoKo)
		{
			// Only the three key fields are set on the new item; the adapter is attached for later
			// saves.
			return new TempSaldenbestaetigungItem(connID, adresse, ktoKo) 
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
		/// <param name="adresse">A <see cref="int" /> object.</param>
		/// <param name="ktoKo">A <see cref="string" /> object.</param>
		public static TempSaldenbestaetigungItem Fetch(IEntityAdapter adapter, int connID, int adresse, string ktoKo)
		{
			// Uses a locked read by default.
			return TempSaldenbestaetigungItem.Fetch(adapter, connID, adresse, ktoKo, false);
		}
		
		/// <summary>
		/// Fetch Method
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to use for database operations.</param>
		/// <param name="connID">A <see cref="int" /> object.</param>
		/// <param name="adresse">A <see cref="int" /> object.</param>
		/// <param name="ktoKo">A <see cref="string" /> object.</param>
		/// <param name="uncommittedSnapshot">Whether to ignore lock state.</param>
		public static TempSaldenbestaetigungItem Fetch(IEntityAdapter adapter, int connID, int adresse, string ktoKo, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(AdresseFieldID, adresse);
			// The string key is passed as given; a null or differently cased ktoKo is compared by
			// the database as it stands.
			parameters.AddClauseParameter(KtoKoFieldID, ktoKo);
			return TempSaldenbestaetigungItem.Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetch Method
		/// </summary>
		/// <param name="adapter">The IEntityAdapter to use for database operations.</param>
		/// <param name="parameters">A QueryParameterList used to drive the Fetch.</param>
		public static TempSaldenbestaetigungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempSaldenbestaetigungItem>(parameters);
		}
		
		#endregion Fetch Methods
		
		#region Delete Method
		
		/// <summary>
		/// Delete Method
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to use for database operations.</param>
		/// <param name="connID">A <see cref="int" /> object.</param>
		/// <param name="adresse">A <see cref="int" /> object.</param>
		/// <param name="ktoKo">A <see cref="string" /> object.</param>
		public static bool Delete(IEntityAdapter adapter, int connID, int adresse, string ktoKo)
		{
			// Initialize a new entity item
			TempSaldenbestaetigungItem item = new TempSaldenbestaetigungItem(connID, adresse, ktoKo);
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
