namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Data;
    using System.ComponentModel;
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// Represents an item of type LagertechnikenArtenItem.
	/// </summary>
	[Serializable()]
	public class LagertechnikenArtenItem : EntityItem
	{
        #region Constants

		/// <summary>
		/// The identifier of the 'Lagertechnikkennung' field.
		/// </summary>
		public const string LagertechnikkennungFieldID = "Lagertechnikkennung";

		/// <summary>
		/// The identifier of the 'TechnikBezeichnung' field.
		/// </summary>
		public const string TechnikBezeichnungFieldID = "TechnikBezeichnung";

		/// <summary>
		/// The identifier of the 'AnzahlDimensionen' field.
		/// </summary>
		public const string AnzahlDimensionenFieldID = "AnzahlDimensionen";

		/// <summary>
		/// The identifier of the 'BezeichnungDimension1' field.
		/// </summary>
		public const string BezeichnungDimension1FieldID = "BezeichnungDimension1";

		/// <summary>
		/// The identifier of the 'BezeichnungDimension2' field.
		/// </summary>
		public const string BezeichnungDimension2FieldID = "BezeichnungDimension2";

		/// <summary>
		/// The identifier of the 'BezeichnungDimension3' field.
		/// </summary>
		public const string BezeichnungDimension3FieldID = "BezeichnungDimension3";

		/// <summary>
		/// The identifier of the 'DimensionsBezug1' field.
		/// </summary>
		public const string DimensionsBezug1FieldID = "DimensionsBezug1";

		/// <summary>
		/// The identifier of the 'DimensionsBezug2' field.
		/// </summary>
		public const string DimensionsBezug2FieldID = "DimensionsBezug2";

		/// <summary>
		/// The identifier of the 'DimensionsBezug3' field.
		/// </summary>
		public const string DimensionsBezug3FieldID = "DimensionsBezug3";

		/// <summary>
		/// The identifier of the 'Anzeigeindex' field.
		/// </summary>
		public const string AnzeigeindexFieldID = "Anzeigeindex";

		/// <summary>
		/// The identifier of the 'Timestamp' field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
        #endregion

		#region Constructors/destructors

		/// <summary>
		/// Initializes a new instance of the <see cref="LagertechnikenArtenItem" /> class.
		/// </summary>
		public LagertechnikenArtenItem()
			: base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="LagertechnikenArtenItem" /> class.
		/// </summary>
		/// <param name="lagertechnikkennung">The value of the 'Lagertechnikkennung' key field.</param>
		public LagertechnikenArtenItem(System.String lagertechnikkennung)
			: this()
		{
			// Lagertechnikkennung is the single key field that Fetch, Delete and FindItem use to
			// find the row.
			Lagertechnikkennung = lagertechnikkennung;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="LagertechnikenArtenItem" /> class by cloning the given item.
		/// </summary>
		/// <param name="source">The source.</param>
		public LagertechnikenArtenItem(LagertechnikenArtenItem source)
			: this()
		{
			// Copies every field of the source, Timestamp included, into this new instance.
			this.Clone(source);
		}

		#endregion

		#region Properties

		/// <summary>
		/// Gets or sets the item's 'Lagertechnikkennung'.
		/// </summary>
		public System.String Lagertechnikkennung
		{
			// A DBNull key reads as an empty string through this getter, not as null.
			get { return this.GetString(LagertechnikkennungFieldID); }
			set { this[LagertechnikkennungFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the item's 'TechnikBezeichnung'.
		/// </summary>
		public System.String TechnikBezeichnung
		{
			get { return this.GetNullableString(TechnikBezeichnungFieldID); }
			set { this[TechnikBezeichnungFieldID] = value; }
		}
        /// <summary>
        /// Gets the item's 'TechnikBezeichnung'.
        /// </summary>
        /// <remarks>
        /// Returns <see cref="string.Empty" /> if the field value is DBNull.
        /// Provided for databinding scenarios.
        /// </remarks>
        [HiddenForDataBindingAttribute]   // hides this property for Data-Binding
        [Browsable(false)]               // hides this property for TypeDescriptor mechanism
        public string TechnikBezeichnungValue
        {
            get { return this.GetString(TechnikBezeichnungFieldID); }
        }

		/// <summary>
		/// Gets or sets the item's 'AnzahlDimensionen'.
		/// </summary>
		public System.Int32? AnzahlDimensionen
		{
			// Null means no dimension count is stored; AnzahlDimensionenValue reads that as 0, the
			// same as a stored count of 0.
			get { return this.GetNullableInt32(AnzahlDimensionenFieldID); }
			set { this[AnzahlDimensionenFieldID] = value; }
		}
        /// <summary>
        /// Gets the item's 'AnzahlDimensionen'.
        /// </summary>
        /// <remarks>
        /// Returns 0 if the field value is DBNull.
        /// Provided for databinding scenarios.
        /// </remarks>
        [HiddenForDataBindingAttribute]   // hides this property for Data-Binding
        [Browsable(false)]               // hides this property for TypeDescriptor mechanism
        public Int32 AnzahlDimensionenValue
        {
            get { return this.GetInt32(AnzahlDimensionenFieldID); }
        }

		/// <summary>
		/// Gets or sets the item's 'BezeichnungDimension1'.
		/// </summary>
		public System.String BezeichnungDimension1
		{
			// Each of the three dimension labels is stored separately and may be null; the Value
			// counterparts read null as an empty string.
			get { return this.GetNullableString(BezeichnungDimension1FieldID); }
			set { this[BezeichnungDimension1FieldID] = value; }
		}
        /// <summary>
        /// Gets the item's 'BezeichnungDimension1'.
        /// </summary>
        /// <remarks>
        /// Returns <see cref="string.Empty" /> if the field value is DBNull.
        /// Provided for databinding scenarios.
        /// </remarks>
        [HiddenForDataBindingAttribute]   // hides this property for Data-Binding
        [Browsable(false)]               // hides this property for TypeDescriptor mechanism
        public string BezeichnungDimension1Value
        {
            get { return this.GetString(BezeichnungDimension1FieldID); }
        }

		/// <summary>
		/// Gets or sets the item's 'BezeichnungDimension2'.
		/// </summary>
		public System.String BezeichnungDimension2
		{
			get { return this.GetNullableString(BezeichnungDimension2FieldID); }
			set { this[BezeichnungDimension2FieldID] = value; }
		}
        /// <summary>
        /// Gets the item's 'BezeichnungDimension2'.
        /// </summary>
        /// <remarks>
        /// Returns <see cref="string.Empty" /> if the field value is DBNull.
        /// Provided for databinding scenarios.
        /// </remarks>
        [HiddenForDataBindingAttribute]   // hides this property for Data-Binding
        [Browsable(false)]               // hides this property for TypeDescriptor mechanism
        public string BezeichnungDimension2Value
        {
            get { return this.GetString(BezeichnungDimension2FieldID); }
        }

		/// <summary>
		/// Gets or sets the item's 'BezeichnungDimension3'.
		/// </summary>
		public System.String BezeichnungDimension3
		{
			get { return this.GetNullableString(BezeichnungDimension3FieldID); }
			set { this[BezeichnungDimension3FieldID] = value; }
		}
        /// <summary>
        /// Gets the item's 'BezeichnungDimension3'.
        /// </summary>
        /// <remarks>
        /// Returns <see cref="string.Empty" /> if the field value is DBNull.
        /// Provided for databinding scenarios.
        /// </remarks>
        [HiddenForDataBindingAttribute]   // hides this property for Data-Binding
        [Browsable(false)]               // hides this property for TypeDescriptor mechanism
        public string BezeichnungDimension3Value
        {
            get { return this.GetString(BezeichnungDimension3FieldID); }
        }

		/// <summary>
		/// Gets or sets the item's 'DimensionsBezug1'.
		/// </summary>
		public System.String DimensionsBezug1
		{
			// The reference fields follow the same numbering as the labels, 1 to 3; nothing here
			// ties their number to AnzahlDimensionen.
			get { return this.GetNullableString(DimensionsBezug1FieldID); }
			set { this[DimensionsBezug1FieldID] = value; }
		}
        /// <summary>
        /// Gets the item's 'DimensionsBezug1'.
        /// </summary>
        /// <remarks>
        /// Returns <see cref="string.Empty" /> if the field value is DBNull.
        /// Provided for databinding scenarios.
        /// </remarks>
        [HiddenForDataBindingAttribute]   // hides this property for Data-Binding
        [Browsable(false)]               // hides this property for TypeDescriptor mechanism
        public string DimensionsBezug1Value
        {
            get { return this.GetString(DimensionsBezug1FieldID); }
        }

		/// <summary>
		/// Gets or sets the item's 'DimensionsBezug2'.
		/// </summary>
		public System.String DimensionsBezug2
		{
			get { return this.GetNullableString(DimensionsBezug2FieldID); }
			set { this[DimensionsBezug2FieldID] = value; }
		}
        /// <summary>
        /// Gets the item's 'DimensionsBezug2'.
        /// </summary>
        /// <remarks>
        /// Returns <see cref="string.Empty" /> if the field value is DBNull.
        /// Provided for databinding scenarios.
        /// </remarks>
        [HiddenForDataBindingAttribute]   // hides this property for Data-Binding
        [Browsable(false)]               // hides this property for TypeDescriptor mechanism
        public string DimensionsBezug2Value
        {
            get { return this.GetString(DimensionsBezug2FieldID); }
        }

		/// <summary>
		/// Gets or sets the item's 'DimensionsBezug3'.
		/// </summary>
		public System.String DimensionsBezug3
		{
			get { return this.GetNullableString(DimensionsBezug3FieldID); }
			set { this[DimensionsBezug3FieldID] = value; }
		}
        /// <summary>
        /// Gets the item's 'DimensionsBezug3'.
        /// </summary>
        /// <remarks>
        /// Returns <see cref="string.Empty" /> if the field value is DBNull.
        /// Provided for databinding scenarios.
        /// </remarks>
        [HiddenForDataBindingAttribute]   // hides this property for Data-Binding
        [Browsable(false)]               // hides this property for TypeDescriptor mechanism
        public string DimensionsBezug3Value
        {
            get { return this.GetString(DimensionsBezug3FieldID); }
        }

		/// <summary>
		/// Gets or sets the item's 'Anzeigeindex'.
		/// </summary>
		public System.Int32? Anzeigeindex
		{
			// Nullable display index; AnzeigeindexValue reads null as 0.
			get { return this.GetNullableInt32(AnzeigeindexFieldID); }
			set { this[AnzeigeindexFieldID] = value; }
		}
        /// <summary>
        /// Gets the item's 'Anzeigeindex'.
        /// </summary>
        /// <remarks>
        /// Returns 0 if the field value is DBNull.
        /// Provided for databinding scenarios.
        /// </remarks>
        [HiddenForDataBindingAttribute]   // hides this property for Data-Binding
        [Browsable(false)]               // hides this property for TypeDescriptor mechanism
        public Int32 AnzeigeindexValue
        {
            get { return this.GetInt32(AnzeigeindexFieldID); }
        }
        /// <summary>
		/// Gets or sets the item's 'Timestamp'.
		/// </summary>
        [HiddenForDataBindingAttribute]   // hides this property for Data-Binding
        [Browsable(false)]               // hides this property for TypeDescriptor mechanism
		public System.Byte[] Timestamp
		{
			// Row version bytes; keep the fetched value on the item for later writes.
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
			get { return typeof(LagertechnikenArtenItem); }
		}

		#endregion
		#region Static Interface

		/// <summary>
		/// Create a new item of type LagertechnikenArtenItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="lagertechnikkennung">The value of the 'Lagertechnikkennung' key field.</param>
		/// <returns>A LagertechnikenArtenItem instance.</returns>
		public static LagertechnikenArtenItem Create(IEntityAdapter adapter, System.String lagertechnikkennung)
		{
			// The adapter is attached only on this path.
			return new LagertechnikenArtenItem(lagertechnikkennung) { Adapter = adapter };
		}

		/// <summary>
		/// Fetch an existing item of type LagertechnikenArtenItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="lagertechnikkennung">The value of the 'Lagertechnikkennung' key field.</param>
		/// <returns>A LagertechnikenArtenItem instance if there is an item matching the given argument, otherwise <c>null</c></returns>
		public static LagertechnikenArtenItem Fetch(IEntityAdapter adapter, System.String lagertechnikkennung)
		{
			// Defaults to honouring database locks.
			return Fetch(adapter, lagertechnikkennung, false);
		}

		/// <summary>
		/// Fetch an existing item of type LagertechnikenArtenItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="lagertechnikkennung">The value of the 'Lagertechnikkennung' key field.</param>
		/// <param name="uncommittedSnapshot">If <c>true</c> ignores database locks for current operation, otherwise <c>false</c>.</param>
		/// <returns>A LagertechnikenArtenItem instance if there is an item matching the given argument, otherwise <c>null</c></returns>
		public static LagertechnikenArtenItem Fetch(IEntityAdapter adapter, System.String lagertechnikkennung, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// The single key clause matches at most one row.
			queryParameters.AddClauseParameter(LagertechnikkennungFieldID, lagertechnikkennung);
			return Fetch(adapter, queryParameters);
		}

		/// <summary>
		/// Fetch an existing item of type LagertechnikenArtenItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="parameters">A wrapper containing query options.</param>
		/// <returns>A LagertechnikenArtenItem instance if there is an item matching the given argument, otherwise <c>null</c></returns>
		public static LagertechnikenArtenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns null when nothing matches.
			return adapter.Fetch<LagertechnikenArtenItem>(parameters);
		}

		/// <summary>
		/// Deletes item of type LagertechnikenArtenItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="lagertechnikkennung">The value of the 'Lagertechnikkennung' key field.</param>
		/// <returns><c>true</c> when the item has sucessfully been deleted, otherwise <c>false</c>.</returns>
		public static bool Delete(IEntityAdapter adapter, System.String lagertechnikkennung)
		{
			// A key-only item is enough for the delete; no fetch happens first.
			LagertechnikenArtenItem item = new LagertechnikenArtenItem(lagertechnikkennung);
			// Returns false on failure instead of throwing.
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
