namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	
	#region VersandBelegeVKBelegeItem class
	
	/// <summary>Represents entity "VersandBelegeVKBelegeItem".</summary>
	[Serializable]
	public class VersandBelegeVKBelegeItem : EntityItem
	{
		/// <summary>Identifies the field "Mandant".</summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>Identifies the field "VersandID".</summary>
		public const string VersandIDFieldID = "VersandID";
		/// <summary>Identifies the field "BelId".</summary>
		public const string BelIdFieldID = "BelId";
		/// <summary>Identifies the field "Belegnummer".</summary>
		public const string BelegnummerFieldID = "Belegnummer";
		/// <summary>Identifies the field "Belegart".</summary>
		public const string BelegartFieldID = "Belegart";
		/// <summary>Identifies the field "Archiv".</summary>
		public const string ArchivFieldID = "Archiv";
		/// <summary>Identifies the field "Timestamp".</summary>
		public const string TimestampFieldID = "Timestamp";
		
		#region Constructors
		
		/// <overloads>Initializes a new instance of the <see cref="VersandBelegeVKBelegeItem"/> class.</overloads>
		/// <summary>Initializes a new instance of the <see cref="VersandBelegeVKBelegeItem"/> class.</summary>
		public VersandBelegeVKBelegeItem() : base()
		{
		}
		
		/// <summary>Initializes a new instance of the <see cref="VersandBelegeVKBelegeItem"/> class.</summary>
		/// <param name="mandant">A <see cref="T:Int16"/> that represents the value of the <see cref="Mandant"/> associated field.</param>
		/// <param name="versandID">A <see cref="T:Int32"/> that represents the value of the <see cref="VersandID"/> associated field.</param>
		/// <param name="belId">A <see cref="T:Int32"/> that represents the value of the <see cref="BelId"/> associated field.</param>
		public VersandBelegeVKBelegeItem(short mandant, int versandID, int belId)
		{
			// All three key parts are set so the item identifies one document link of one shipment
			// within one company.
			this.Mandant = mandant;
			this.VersandID = versandID;
			this.BelId = belId;
		}
		
		/// <summary>Initializes a new instance of the <see cref="VersandBelegeVKBelegeItem"/> class as a copy of another <see cref="VersandBelegeVKBelegeItem"/> instance.</summary>
		/// <param name="source">A <see cref="VersandBelegeVKBelegeItem"/> object that is the source of initialization.</param>
		public VersandBelegeVKBelegeItem(VersandBelegeVKBelegeItem source) : base()
		{
			// Copies the field state of the source instance; no adapter is assigned here.
			base.Clone(source);
		}
		
		#endregion
		
		#region Public properties
		
		/// <summary>Gets or sets the value of the associated field "Mandant".</summary>
		public short Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		
		/// <summary>Gets or sets the value of the associated field "VersandID".</summary>
		public int VersandID
		{
			get { return this.GetInt32(VersandIDFieldID); }
			set { this[VersandIDFieldID] = value; }
		}
		
		/// <summary>Gets or sets the value of the associated field "BelId".</summary>
		public int BelId
		{
			get { return this.GetInt32(BelIdFieldID); }
			set { this[BelIdFieldID] = value; }
		}
		
		/// <summary>Gets or sets the value of the associated field "Belegnummer".</summary>
		public string Belegnummer
		{
			// The nullable getter distinguishes an unset document number from a stored one;
			// BelegnummerValue reads the same field non-nullably.
			get { return this.GetNullableString(BelegnummerFieldID); }
			set { this[BelegnummerFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the inherent value of the associated field "Belegnummer".
		/// Used to retrieve an unmodified object state.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string BelegnummerValue
		{
			get { return this.GetString(BelegnummerFieldID); }
		}
		
		/// <summary>Gets or sets the value of the associated field "Belegart".</summary>
		public string Belegart
		{
			// Same nullable pattern as Belegnummer; BelegartValue below gives the plain string
			// form.
			get { return this.GetNullableString(BelegartFieldID); }
			set { this[BelegartFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the inherent value of the associated field "Belegart".
		/// Used to retrieve an unmodified object state.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string BelegartValue
		{
			get { return this.GetString(BelegartFieldID); }
		}
		
		/// <summary>Gets or sets the value of the associated field "Archiv".</summary>
		public bool Archiv
		{
			// The column is stored as a 16-bit integer; any nonzero value, not only -1, reads back
			// as true.
			get { return System.Convert.ToBoolean(this.GetInt16(ArchivFieldID)); }
			set
			{
				if (value)
				{
					// True is written as -1 rather than 1, matching the integer flag convention of
					// the stored column; other code reading the raw field should expect -1.
					this[ArchivFieldID] = (short)-1;
				}
				else
				{
					// False is stored as 0, the only value that reads back as false.
					this[ArchivFieldID] = (short)0;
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
			// The timestamp bytes identify the row version the item was loaded from.
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		
		/// <summary>Gets the data type of the business item implemented by this instance.</summary>
		public override System.Type EntityType
		{
			get { return typeof(VersandBelegeVKBelegeItem); }
		}
		
		#endregion
		
		#region Create and Fetch methods

		/// <summary>Initializes a new instance of the <see cref="VersandBelegeVKBelegeItem"/> class.</summary>
		/// <param name="adapter">The data adapter the instance will have set.</param>
		/// <returns>Returns an object of type <see cref="VersandBelegeVKBelegeItem"/>.</returns>
		public static VersandBelegeVKBelegeItem Create(IEntityAdapter adapter, short mandant, int versandID, int belId)
		{
			VersandBelegeVKBelegeItem item = new VersandBelegeVKBelegeItem(mandant, versandID, belId);
			// The adapter is attached after the key is set; without it the item cannot be saved.
			item.Adapter = adapter;
			return item;
		}
		
		/// <summary>Initializes a new instance of the <see cref="VersandBelegeVKBelegeItem"/> class using a specified adapter and parameter list.</summary>
		/// <param name="adapter">The data adapter used to fetch the entity.</param>
		/// <param name="mandant">A <see cref="T:Int16"/> that represents the value of the <see cref="Mandant"/> associated field.</param>
		/// <param name="versandID">A <see cref="T:Int32"/> that represents the value of the <see cref="VersandID"/> associated field.</param>
		/// <param name="belId">A <see cref="T:Int32"/> that represents the value of the <see cref="BelId"/> associated field.</param>
		/// <returns>A <see cref="VersandBelegeVKBelegeItem"/> object filled with data or null if no entity can be retrieved.</returns>
		public static VersandBelegeVKBelegeItem Fetch(IEntityAdapter adapter, short mandant, int versandID, int belId)
		{
			// Defaults to a non-snapshot read; use the overload with the flag for the cache
			// snapshot behaviour.
			return VersandBelegeVKBelegeItem.Fetch(adapter, mandant, versandID, belId, false);
		}
		
		/// <summary>Initializes a new instance of the <see cref="VersandBelegeVKBelegeItem"/> class using a specified adapter and parameter list.</summary>
		/// <param name="adapter">The data adapter used to fetch the entity.</param>
		/// <param name="mandant">A <see cref="T:Int16"/> that represents the value of the <see cref="Mandant"/> associated field.</param>
		/// <param name="versandID">A <see cref="T:Int32"/> that represents the value of the <see cref="VersandID"/> associated field.</param>
		/// <param name="belId">A <see cref="T:Int32"/> that represents the value of the <see cref="BelId"/> associated field.</param>
		/// <param name="uncommittedSnapshot">A <see cref="T:Boolean"/> that determines if the item returned should be the snapshot from cache 
		/// (if exists) or if the item should act as a snapshot of the cache or the database in order to refresh the cache.</param>
		/// <returns>A <see cref="VersandBelegeVKBelegeItem"/> object filled with data or null if no entity can be retrieved.</returns>
		public static VersandBelegeVKBelegeItem Fetch(IEntityAdapter adapter, short mandant, int versandID, int belId, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// All three key parts must be supplied as clauses; omitting one would widen the match
			// to several shipment documents.
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(VersandIDFieldID, versandID);
			parameters.AddClauseParameter(BelIdFieldID, belId);
			
			return VersandBelegeVKBelegeItem.Fetch(adapter, parameters);
		}
		
		/// <summary>Initializes a new instance of the <see cref="VersandBelegeVKBelegeItem"/> class using a specified adapter and parameter list.</summary>
		/// <param name="adapter">The data adapter used to fetch the entity.</param>
		/// <param name="parameters">The parameters.</param>
		/// <returns>A <see cref="VersandBelegeVKBelegeItem"/> object filled with data or null if no entity can be retrieved.</returns>
		public static VersandBelegeVKBelegeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The cast assumes the adapter returns this entity type; no match yields null.
			return (VersandBelegeVKBelegeItem)adapter.Fetch<VersandBelegeVKBelegeItem>(parameters);
		}

		#endregion
		
		#region Delete methods
		
		/// <summary>Deletes the entity corresponding to the specified primary key from the database.</summary>
		/// <param name="adapter">The data adapter used to do the database operation.</param>
		/// <param name="mandant">A <see cref="T:Int16"/> that represents the value of the <see cref="Mandant"/> associated field.</param>
		/// <param name="versandID">A <see cref="T:Int32"/> that represents the value of the <see cref="VersandID"/> associated field.</param>
		/// <param name="belId">A <see cref="T:Int32"/> that represents the value of the <see cref="BelId"/> associated field.</param>
		public static bool Delete(IEntityAdapter adapter, short mandant, int versandID, int belId)
		{
			// Only the three key parts are filled in, so the delete targets the row by key without
			// a timestamp.
			VersandBelegeVKBelegeItem item = new VersandBelegeVKBelegeItem(mandant, versandID, belId);
			// Failure is reported through the returned flag, not by an exception.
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
