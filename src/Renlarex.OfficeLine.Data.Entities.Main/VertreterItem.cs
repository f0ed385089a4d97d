namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	
	#region VertreterItem class
	
	/// <summary>Represents entity "VertreterItem".</summary>
	[Serializable]
	public class VertreterItem : EntityItem
	{
		/// <summary>Identifies the field "Vertreternummer".</summary>
		public const string VertreternummerFieldID = "Vertreternummer";
		/// <summary>Identifies the field "Mandant".</summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>Identifies the field "Personalnummer".</summary>
		public const string PersonalnummerFieldID = "Personalnummer";
		/// <summary>Identifies the field "Provisionsgruppe".</summary>
		public const string ProvisionsgruppeFieldID = "Provisionsgruppe";
		/// <summary>Identifies the field "Kostenstelle".</summary>
		public const string KostenstelleFieldID = "Kostenstelle";
		/// <summary>Identifies the field "IstProvision".</summary>
		public const string IstProvisionFieldID = "IstProvision";
		/// <summary>Identifies the field "IstHandelsvertreter".</summary>
		public const string IstHandelsvertreterFieldID = "IstHandelsvertreter";
		/// <summary>Identifies the field "Steuercode".</summary>
		public const string SteuercodeFieldID = "Steuercode";
		/// <summary>Identifies the field "Memo".</summary>
		public const string MemoFieldID = "Memo";
		/// <summary>Identifies the field "Matchcode".</summary>
		public const string MatchcodeFieldID = "Matchcode";
		/// <summary>Identifies the field "Aufnahme".</summary>
		public const string AufnahmeFieldID = "Aufnahme";
		/// <summary>Identifies the field "Adresse".</summary>
		public const string AdresseFieldID = "Adresse";
		/// <summary>Identifies the field "Aktiv".</summary>
		public const string AktivFieldID = "Aktiv";
		/// <summary>Identifies the field "Timestamp".</summary>
		public const string TimestampFieldID = "Timestamp";
		
		#region Constructors
		
		/// <overloads>Initializes a new instance of the <see cref="VertreterItem"/> class.</overloads>
		/// <summary>Initializes a new instance of the <see cref="VertreterItem"/> class.</summary>
		public VertreterItem() : base()
		{
		}
		
		/// <summary>Initializes a new instance of the <see cref="VertreterItem"/> class.</summary>
		/// <param name="vertreternummer">A <see cref="T:String"/> that represents the value of the <see cref="Vertreternummer"/> associated column.</param>
		/// <param name="mandant">A <see cref="T:Int16"/> that represents the value of the <see cref="Mandant"/> associated field.</param>
		public VertreterItem(string vertreternummer, short mandant)
		{
			// Both key parts are set, so the representative is identified by number within one
			// company.
			this.Vertreternummer = vertreternummer;
			this.Mandant = mandant;
		}
		
		/// <summary>Initializes a new instance of the <see cref="VertreterItem"/> class as a copy of another <see cref="VertreterItem"/> instance.</summary>
		/// <param name="source">A <see cref="VertreterItem"/> object that is the source of initialization.</param>
		public VertreterItem(VertreterItem source) : base()
		{
			// Copies the field state of the source instance; the copy has no adapter until one is
			// assigned.
			base.Clone(source);
		}
		
		#endregion
		
		#region Public properties
		
		/// <summary>Gets or sets the value of the associated field "Vertreternummer".</summary>
		public string Vertreternummer
		{
			get { return this.GetString(VertreternummerFieldID); }
			set { this[VertreternummerFieldID] = value; }
		}
		
		/// <summary>Gets or sets the value of the associated field "Mandant".</summary>
		public short Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		
		/// <summary>Gets or sets the value of the associated field "Personalnummer".</summary>
		public string Personalnummer
		{
			get { return this.GetNullableString(PersonalnummerFieldID); }
			set { this[PersonalnummerFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the inherent value of the associated field "Personalnummer".
		/// Used to retrieve an unmodified object state.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string PersonalnummerValue
		{
			get { return this.GetString(PersonalnummerFieldID); }
		}
		
		/// <summary>Gets or sets the value of the associated field "Provisionsgruppe".</summary>
		public string Provisionsgruppe
		{
			get { return this.GetNullableString(ProvisionsgruppeFieldID); }
			set { this[ProvisionsgruppeFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the inherent value of the associated field "Provisionsgruppe".
		/// Used to retrieve an unmodified object state.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ProvisionsgruppeValue
		{
			get { return this.GetString(ProvisionsgruppeFieldID); }
		}
		
		/// <summary>Gets or sets the value of the associated field "Kostenstelle".</summary>
		public string Kostenstelle
		{
			get { return this.GetNullableString(KostenstelleFieldID); }
			set { this[KostenstelleFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the inherent value of the associated field "Kostenstelle".
		/// Used to retrieve an unmodified object state.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string KostenstelleValue
		{
			get { return this.GetString(KostenstelleFieldID); }
		}
		
		/// <summary>Gets or sets the value of the associated field "IstProvision".</summary>
		public bool IstProvision
		{
			// Stored as a 16-bit integer; any nonzero value reads as true.
			get { return System.Convert.ToBoolean(this.GetInt16(IstProvisionFieldID)); }
			set
			{
				if (value)
				{
					// True is stored as -1, matching the integer flag convention used by the other
					// flag fields.
					this[IstProvisionFieldID] = (short)-1;
				}
				else
				{
					this[IstProvisionFieldID] = (short)0;
				}
			}
		}
		
		/// <summary>Gets or sets the value of the associated field "IstHandelsvertreter".</summary>
		public bool IstHandelsvertreter
		{
			// Same integer flag encoding as IstProvision: nonzero reads true, true is written as
			// -1.
			get { return System.Convert.ToBoolean(this.GetInt16(IstHandelsvertreterFieldID)); }
			set
			{
				if (value)
				{
					this[IstHandelsvertreterFieldID] = (short)-1;
				}
				else
				{
					this[IstHandelsvertreterFieldID] = (short)0;
				}
			}
		}
		
		/// <summary>Gets or sets the value of the associated field "Steuercode".</summary>
		public short? Steuercode
		{
			// Nullable, so an unset tax code stays null; SteuercodeValue reads the same field as a
			// plain short.
			get { return this.GetNullableInt16(SteuercodeFieldID); }
			set { this[SteuercodeFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the inherent value of the associated field "Steuercode".
		/// Used to retrieve an unmodified object state.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short SteuercodeValue
		{
			// Non-nullable reading of the tax code, for callers that need a plain short instead of
			// a nullable one.
			get { return this.GetInt16(SteuercodeFieldID); }
		}
		
		/// <summary>Gets or sets the value of the associated field "Memo".</summary>
		public string Memo
		{
			get { return this.GetNullableString(MemoFieldID); }
			set { this[MemoFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the inherent value of the associated field "Memo".
		/// Used to retrieve an unmodified object state.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string MemoValue
		{
			get { return this.GetString(MemoFieldID); }
		}
		
		/// <summary>Gets or sets the value of the associated field "Matchcode".</summary>
		public string Matchcode
		{
			get { return this.GetNullableString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the inherent value of the associated field "Matchcode".
		/// Used to retrieve an unmodified object state.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string MatchcodeValue
		{
			get { return this.GetString(MatchcodeFieldID); }
		}
		
		/// <summary>Gets or sets the value of the associated field "Aufnahme".</summary>
		public DateTime? Aufnahme
		{
			// Nullable date, so a representative without an entry date returns null here;
			// AufnahmeValue gives a plain DateTime.
			get { return this.GetNullableDateTime(AufnahmeFieldID); }
			set { this[AufnahmeFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the inherent value of the associated field "Aufnahme".
		/// Used to retrieve an unmodified object state.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public DateTime AufnahmeValue
		{
			get { return this.GetDateTime(AufnahmeFieldID); }
		}
		
		/// <summary>Gets or sets the value of the associated field "Adresse".</summary>
		public int? Adresse
		{
			// Nullable reference, so a representative without an address returns null;
			// AdresseValue gives a plain int.
			get { return this.GetNullableInt32(AdresseFieldID); }
			set { this[AdresseFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the inherent value of the associated field "Adresse".
		/// Used to retrieve an unmodified object state.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int AdresseValue
		{
			get { return this.GetInt32(AdresseFieldID); }
		}
		
		/// <summary>Gets or sets the value of the associated field "Aktiv".</summary>
		public bool Aktiv
		{
			// Active flag uses the same encoding: 0 means inactive, any other stored value active,
			// and true is written as -1.
			get { return System.Convert.ToBoolean(this.GetInt16(AktivFieldID)); }
			set
			{
				if (value)
				{
					this[AktivFieldID] = (short)-1;
				}
				else
				{
					this[AktivFieldID] = (short)0;
				}
			}
		}
		
		/// <summary>
		/// Gets or sets the value of the associated field "Timestamp".
		/// Used to retrieve an unmodified object state.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		
		/// <summary>Gets the data type of the business item implemented by this instance.</summary>
		public override System.Type EntityType
		{
			get { return typeof(VertreterItem); }
		}
		
		#endregion
		
		#region Create and Fetch methods

		/// <summary>Initializes a new instance of the <see cref="VertreterItem"/> class.</summary>
		/// <param name="adapter">The data adapter the instance will have set.</param>
		/// <returns>Returns an object of type <see cref="VertreterItem"/>.</returns>
		public static VertreterItem Create(IEntityAdapter adapter, string vertreternummer, short mandant)
		{
			VertreterItem item = new VertreterItem(vertreternummer, mandant);
			// The adapter is set after the key so the new item can later be saved through it.
			item.Adapter = adapter;
			return item;
		}
		
		/// <summary>Initializes a new instance of the <see cref="VertreterItem"/> class using a specified adapter and parameter list.</summary>
		/// <param name="adapter">The data adapter used to fetch the entity.</param>
		/// <param name="vertreternummer">A <see cref="T:String"/> that represents the value of the <see cref="Vertreternummer"/> associated column.</param>
		/// <param name="mandant">A <see cref="T:Int16"/> that represents the value of the <see cref="Mandant"/> associated field.</param>
		/// <returns>A <see cref="VertreterItem"/> object filled with data or null if no entity can be retrieved.</returns>
		public static VertreterItem Fetch(IEntityAdapter adapter, string vertreternummer, short mandant)
		{
			// Defaults to a non-snapshot read; pass the flag through the other overload for
			// snapshot behaviour.
			return VertreterItem.Fetch(adapter, vertreternummer, mandant, false);
		}
		
		/// <summary>Initializes a new instance of the <see cref="VertreterItem"/> class using a specified adapter and parameter list.</summary>
		/// <param name="adapter">The data adapter used to fetch the entity.</param>
		/// <param name="vertreternummer">A <see cref="T:String"/> that represents the value of the <see cref="Vertreternummer"/> associated column.</param>
		/// <param name="mandant">A <see cref="T:Int16"/> that represents the value of the <see cref="Mandant"/> associated field.</param>
		/// <param name="uncommittedSnapshot">A <see cref="T:Boolean"/> that determines if the item returned should be the snapshot from cache 
		/// (if exists) or if the item should act as a snapshot of the cache or the database in order to refresh the cache.</param>
		/// <returns>A <see cref="VertreterItem"/> object filled with data or null if no entity can be retrieved.</returns>
		public static VertreterItem Fetch(IEntityAdapter adapter, string vertreternummer, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// Both key parts are needed; the same representative number can exist under several
			// companies.
			parameters.AddClauseParameter(VertreternummerFieldID, vertreternummer);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			
			return VertreterItem.Fetch(adapter, parameters);
		}
		
		/// <summary>Initializes a new instance of the <see cref="VertreterItem"/> class using a specified adapter and parameter list.</summary>
		/// <param name="adapter">The data adapter used to fetch the entity.</param>
		/// <param name="parameters">The parameters.</param>
		/// <returns>A <see cref="VertreterItem"/> object filled with data or null if no entity can be retrieved.</returns>
		public static VertreterItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The cast assumes the adapter returns this entity type; no match yields null.
			return (VertreterItem)adapter.Fetch<VertreterItem>(parameters);
		}

		#endregion
		
		#region Delete methods
		
		/// <summary>Deletes the entity corresponding to the specified primary key from the database.</summary>
		/// <param name="adapter">The data adapter used to do the database operation.</param>
		/// <param name="vertreternummer">A <see cref="T:String"/> that represents the value of the <see cref="Vertreternummer"/> associated column.</param>
		/// <param name="mandant">A <see cref="T:Int16"/> that represents the value of the <see cref="Mandant"/> associated field.</param>
		public static bool Delete(IEntityAdapter adapter, string vertreternummer, short mandant)
		{
			// Only the key is filled in, so the delete goes by key alone without a row-version
			// check.
			VertreterItem item = new VertreterItem(vertreternummer, mandant);
			// A failed delete returns false rather than throwing.
			return adapter.TryDelete(item).IsSucceeded;
		}
		
		#endregion
		
		/// <summary>Updates data that is constrained to keep the consistency of the state of this object or the ones that are connected with it.</summary>
		/// <param name="childEntity">Represents a <see cref="IEntityItem"/> that was updated during a save operation.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		
	}
	
	#endregion
	
}
