namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Data;
    using System.ComponentModel;
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// Represents an item of type LieferschwellenItem.
	/// </summary>
	[Serializable()]
	public class LieferschwellenItem : EntityItem
	{
        #region Constants

		/// <summary>
		/// The identifier of the 'Land' field.
		/// </summary>
		public const string LandFieldID = "Land";

		/// <summary>
		/// The identifier of the 'Mandant' field.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// The identifier of the 'Bezeichnung' field.
		/// </summary>
		public const string BezeichnungFieldID = "Bezeichnung";

		/// <summary>
		/// The identifier of the 'Lieferschwelle' field.
		/// </summary>
		public const string LieferschwelleFieldID = "Lieferschwelle";

		/// <summary>
		/// The identifier of the 'Ueberschreitung' field.
		/// </summary>
		public const string UeberschreitungFieldID = "Ueberschreitung";

		/// <summary>
		/// The identifier of the 'VStVerguetung' field.
		/// </summary>
		public const string VStVerguetungFieldID = "VStVerguetung";

		/// <summary>
		/// The identifier of the 'EUSteuernummer' field.
		/// </summary>
		public const string EUSteuernummerFieldID = "EUSteuernummer";

		/// <summary>
		/// The identifier of the 'Timestamp' field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
        #endregion

		#region Constructors/destructors

		/// <summary>
		/// Initializes a new instance of the <see cref="LieferschwellenItem" /> class.
		/// </summary>
		public LieferschwellenItem()
			: base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="LieferschwellenItem" /> class.
		/// </summary>
		/// <param name="land">The value of the 'Land' key field.</param>
		/// <param name="mandant">The value of the 'Mandant' key field.</param>
		public LieferschwellenItem(
			System.String land,
			System.Int16 mandant)
			: this()
		{
			// Land and Mandant together form the key; the same country can appear once for each
			// Mandant.
			Land = land;
			Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="LieferschwellenItem" /> class by cloning the given item.
		/// </summary>
		/// <param name="source">The source.</param>
		public LieferschwellenItem(LieferschwellenItem source)
			: this()
		{
			// Copies all fields, Timestamp included.
			this.Clone(source);
		}

		#endregion

		#region Properties

		/// <summary>
		/// Gets or sets the item's 'Land'.
		/// </summary>
		public new System.String Land
		{
			// Land hides an inherited member with 'new', so code using the base type reads the
			// base member instead.
			get { return this.GetString(LandFieldID); }
			set { this[LandFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the item's 'Mandant'.
		/// </summary>
		public new System.Int16 Mandant
		{
			// Mandant hides an inherited member too; a DBNull here reads as 0.
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the item's 'Bezeichnung'.
		/// </summary>
		public System.String Bezeichnung
		{
			get { return this.GetNullableString(BezeichnungFieldID); }
			set { this[BezeichnungFieldID] = value; }
		}
        /// <summary>
        /// Gets the item's 'Bezeichnung'.
        /// </summary>
        /// <remarks>
        /// Returns <see cref="string.Empty" /> if the field value is DBNull.
        /// Provided for databinding scenarios.
        /// </remarks>
        [HiddenForDataBindingAttribute]   // hides this property for Data-Binding
        [Browsable(false)]               // hides this property for TypeDescriptor mechanism
        public string BezeichnungValue
        {
            get { return this.GetString(BezeichnungFieldID); }
        }

		/// <summary>
		/// Gets or sets the item's 'Lieferschwelle'.
		/// </summary>
		public System.Decimal? Lieferschwelle
		{
			// Null means no threshold is stored; LieferschwelleValue reads that as 0, the same as
			// a stored threshold of 0.
			get { return this.GetNullableDecimal(LieferschwelleFieldID); }
			set { this[LieferschwelleFieldID] = value; }
		}
        /// <summary>
        /// Gets the item's 'Lieferschwelle'.
        /// </summary>
        /// <remarks>
        /// Returns 0 if the field value is DBNull.
        /// Provided for databinding scenarios.
        /// </remarks>
        [HiddenForDataBindingAttribute]   // hides this property for Data-Binding
        [Browsable(false)]               // hides this property for TypeDescriptor mechanism
        public decimal LieferschwelleValue
        {
            get { return this.GetDecimal(LieferschwelleFieldID); }
        }

		/// <summary>
		/// Gets or sets the item's 'Ueberschreitung'.
		/// </summary>
		public System.Boolean Ueberschreitung
		{
			// The column holds an Int16 flag; any nonzero value, not only -1, reads as true, and a
			// DBNull reads as 0 and so as false.
			get { return Convert.ToBoolean(this.GetInt16(UeberschreitungFieldID)); }
			// True is stored as -1 and false as 0; keep this encoding for other code that reads
			// the column.
			set { if (value == true) { this[UeberschreitungFieldID] = (System.Int16)(-1); } else { this[UeberschreitungFieldID] = (System.Int16)0; } }
		}

		/// <summary>
		/// Gets or sets the item's 'VStVerguetung'.
		/// </summary>
		public System.Boolean VStVerguetung
		{
			// Same Int16 flag encoding as Ueberschreitung: nonzero reads true, -1 is written for
			// true.
			get { return Convert.ToBoolean(this.GetInt16(VStVerguetungFieldID)); }
			set { if (value == true) { this[VStVerguetungFieldID] = (System.Int16)(-1); } else { this[VStVerguetungFieldID] = (System.Int16)0; } }
		}

		/// <summary>
		/// Gets or sets the item's 'EUSteuernummer'.
		/// </summary>
		public System.String EUSteuernummer
		{
			// Nullable tax number; EUSteuernummerValue reads null as an empty string.
			get { return this.GetNullableString(EUSteuernummerFieldID); }
			set { this[EUSteuernummerFieldID] = value; }
		}
        /// <summary>
        /// Gets the item's 'EUSteuernummer'.
        /// </summary>
        /// <remarks>
        /// Returns <see cref="string.Empty" /> if the field value is DBNull.
        /// Provided for databinding scenarios.
        /// </remarks>
        [HiddenForDataBindingAttribute]   // hides this property for Data-Binding
        [Browsable(false)]               // hides this property for TypeDescriptor mechanism
        public string EUSteuernummerValue
        {
            get { return this.GetString(EUSteuernummerFieldID); }
        }
        /// <summary>
		/// Gets or sets the item's 'Timestamp'.
		/// </summary>
        [HiddenForDataBindingAttribute]   // hides this property for Data-Binding
        [Browsable(false)]               // hides this property for TypeDescriptor mechanism
		public System.Byte[] Timestamp
		{
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		#endregion

		#region EntityItem overrides

		/// <summary>
		/// Gets the type of the entity associated with items of this class.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(LieferschwellenItem); }
		}

		#endregion
		#region Static Interface

		/// <summary>
		/// Create a new item of type LieferschwellenItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="land">The value of the 'Land' key field.</param>
		/// <param name="mandant">The value of the 'Mandant' key field.</param>
		/// <returns>A LieferschwellenItem instance.</returns>
		public static LieferschwellenItem Create(IEntityAdapter adapter, System.String land, System.Int16 mandant)
		{
			// The adapter is attached only on this path.
			return new LieferschwellenItem(land, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Fetch an existing item of type LieferschwellenItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="land">The value of the 'Land' key field.</param>
		/// <param name="mandant">The value of the 'Mandant' key field.</param>
		/// <returns>A LieferschwellenItem instance if there is an item matching the given argument, otherwise <c>null</c></returns>
		public static LieferschwellenItem Fetch(IEntityAdapter adapter, System.String land, System.Int16 mandant)
		{
			// Defaults to honouring database locks.
			return Fetch(adapter, land, mandant, false);
		}

		/// <summary>
		/// Fetch an existing item of type LieferschwellenItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="land">The value of the 'Land' key field.</param>
		/// <param name="mandant">The value of the 'Mandant' key field.</param>
		/// <param name="uncommittedSnapshot">If <c>true</c> ignores database locks for current operation, otherwise <c>false</c>.</param>
		/// <returns>A LieferschwellenItem instance if there is an item matching the given argument, otherwise <c>null</c></returns>
		public static LieferschwellenItem Fetch(IEntityAdapter adapter, System.String land, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// Both key parts are required clauses; the query matches one country for one Mandant.
			queryParameters.AddClauseParameter(LandFieldID, land);
			queryParameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, queryParameters);
		}

		/// <summary>
		/// Fetch an existing item of type LieferschwellenItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="parameters">A wrapper containing query options.</param>
		/// <returns>A LieferschwellenItem instance if there is an item matching the given argument, otherwise <c>null</c></returns>
		public static LieferschwellenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns null when no row matches.
			return adapter.Fetch<LieferschwellenItem>(parameters);
		}

		/// <summary>
		/// Deletes item of type LieferschwellenItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="land">The value of the 'Land' key field.</param>
		/// <param name="mandant">The value of the 'Mandant' key field.</param>
		/// <returns><c>true</c> when the item has sucessfully been deleted, otherwise <c>false</c>.</returns>
		public static bool Delete(IEntityAdapter adapter, System.String land, System.Int16 mandant)
		{
			// Deletes by the two key values only.
			LieferschwellenItem item = new LieferschwellenItem(land, mandant);
			// Failure comes back as false, not as an exception.
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion

		#region EntityItem Overrides

		/// <summary>
		/// Updates the constrained data.
		/// </summary>
		/// <param name="childEntity">The child entity.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
}
