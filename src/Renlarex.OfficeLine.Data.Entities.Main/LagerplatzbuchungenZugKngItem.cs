namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Data;
    using System.ComponentModel;
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// Represents an item of type LagerplatzbuchungenZugKngItem.
	/// </summary>
	[Serializable()]
	public class LagerplatzbuchungenZugKngItem : EntityItem
	{
        #region Constants

		/// <summary>
		/// The identifier of the 'Mandant' field.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// The identifier of the 'BuchungsID' field.
		/// </summary>
		public const string BuchungsIDFieldID = "BuchungsID";

		/// <summary>
		/// The identifier of the 'Counter' field.
		/// </summary>
		public const string CounterFieldID = "Counter";

		/// <summary>
		/// The identifier of the 'Zugangskennung' field.
		/// </summary>
		public const string ZugangskennungFieldID = "Zugangskennung";

		/// <summary>
		/// The identifier of the 'Eingangsdatum' field.
		/// </summary>
		public const string EingangsdatumFieldID = "Eingangsdatum";

		/// <summary>
		/// The identifier of the 'Einzelpreis' field.
		/// </summary>
		public const string EinzelpreisFieldID = "Einzelpreis";

		/// <summary>
		/// The identifier of the 'Charge' field.
		/// </summary>
		public const string ChargeFieldID = "Charge";

		/// <summary>
		/// The identifier of the 'Menge' field.
		/// </summary>
		public const string MengeFieldID = "Menge";

		/// <summary>
		/// The identifier of the 'Seriennummer' field.
		/// </summary>
		public const string SeriennummerFieldID = "Seriennummer";

		/// <summary>
		/// The identifier of the 'Timestamp' field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
        #endregion

		#region Constructors/destructors

		/// <summary>
		/// Initializes a new instance of the <see cref="LagerplatzbuchungenZugKngItem" /> class.
		/// </summary>
		public LagerplatzbuchungenZugKngItem()
			: base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="LagerplatzbuchungenZugKngItem" /> class.
		/// </summary>
		/// <param name="mandant">The value of the 'Mandant' key field.</param>
		/// <param name="buchungsID">The value of the 'BuchungsID' key field.</param>
		/// <param name="counter">The value of the 'Counter' key field.</param>
		public LagerplatzbuchungenZugKngItem(
			System.Int16 mandant,
			System.Int32 buchungsID,
			System.Int32 counter)
			: this()
		{
			// The three key fields are written before anything else, so Fetch, Delete and FindItem
			// can address the row by this combination alone; changing any of them later points the
			// item at a different row.
			Mandant = mandant;
			BuchungsID = buchungsID;
			Counter = counter;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="LagerplatzbuchungenZugKngItem" /> class by cloning the given item.
		/// </summary>
		/// <param name="source">The source.</param>
		public LagerplatzbuchungenZugKngItem(LagerplatzbuchungenZugKngItem source)
			: this()
		{
			// Clone copies the field values from the source into this fresh instance; the base
			// constructor has already run, so nothing set here is overwritten afterwards.
			this.Clone(source);
		}

		#endregion

		#region Properties

		/// <summary>
		/// Gets or sets the item's 'Mandant'.
		/// </summary>
		public new System.Int16 Mandant
		{
			// Mandant hides an inherited member with 'new', so code that holds the item through
			// its base type reads the base member, not this field.
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the item's 'BuchungsID'.
		/// </summary>
		public new System.Int32 BuchungsID
		{
			// Key fields use the non-nullable getter because a key row always carries a value
			// here; a DBNull in this column reads as the getter's default rather than null.
			get { return this.GetInt32(BuchungsIDFieldID); }
			set { this[BuchungsIDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the item's 'Counter'.
		/// </summary>
		public new System.Int32 Counter
		{
			get { return this.GetInt32(CounterFieldID); }
			set { this[CounterFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the item's 'Zugangskennung'.
		/// </summary>
		public System.String Zugangskennung
		{
			// The nullable getter keeps DBNull visible as null; use ZugangskennungValue when a
			// binding needs an empty string instead.
			get { return this.GetNullableString(ZugangskennungFieldID); }
			set { this[ZugangskennungFieldID] = value; }
		}
        /// <summary>
        /// Gets the item's 'Zugangskennung'.
        /// </summary>
        /// <remarks>
        /// Returns <see cref="string.Empty" /> if the field value is DBNull.
        /// Provided for databinding scenarios.
        /// </remarks>
        [HiddenForDataBindingAttribute]   // hides this property for Data-Binding
        [Browsable(false)]               // hides this property for TypeDescriptor mechanism
        public string ZugangskennungValue
        {
            get { return this.GetString(ZugangskennungFieldID); }
        }

		/// <summary>
		/// Gets or sets the item's 'Eingangsdatum'.
		/// </summary>
		public System.DateTime? Eingangsdatum
		{
			// Null here means no receipt date was stored; EingangsdatumValue turns that into
			// DateTime.MinValue, so a MinValue there cannot be told apart from a missing date.
			get { return this.GetNullableDateTime(EingangsdatumFieldID); }
			set { this[EingangsdatumFieldID] = value; }
		}
        /// <summary>
        /// Gets the item's 'Eingangsdatum'.
        /// </summary>
        /// <remarks>
        /// Returns <see cref="System.DateTime.MinValue" /> if the field value is DBNull.
        /// Provided for databinding scenarios.
        /// </remarks>
        [HiddenForDataBindingAttribute]   // hides this property for Data-Binding
        [Browsable(false)]               // hides this property for TypeDescriptor mechanism
        public DateTime EingangsdatumValue
        {
            get { return this.GetDateTime(EingangsdatumFieldID); }
        }

		/// <summary>
		/// Gets or sets the item's 'Einzelpreis'.
		/// </summary>
		public System.Decimal? Einzelpreis
		{
			// A null price and a stored price of 0 look the same through EinzelpreisValue; read
			// this property when the difference matters.
			get { return this.GetNullableDecimal(EinzelpreisFieldID); }
			set { this[EinzelpreisFieldID] = value; }
		}
        /// <summary>
        /// Gets the item's 'Einzelpreis'.
        /// </summary>
        /// <remarks>
        /// Returns 0 if the field value is DBNull.
        /// Provided for databinding scenarios.
        /// </remarks>
        [HiddenForDataBindingAttribute]   // hides this property for Data-Binding
        [Browsable(false)]               // hides this property for TypeDescriptor mechanism
        public decimal EinzelpreisValue
        {
            get { return this.GetDecimal(EinzelpreisFieldID); }
        }

		/// <summary>
		/// Gets or sets the item's 'Charge'.
		/// </summary>
		public System.String Charge
		{
			get { return this.GetNullableString(ChargeFieldID); }
			set { this[ChargeFieldID] = value; }
		}
        /// <summary>
        /// Gets the item's 'Charge'.
        /// </summary>
        /// <remarks>
        /// Returns <see cref="string.Empty" /> if the field value is DBNull.
        /// Provided for databinding scenarios.
        /// </remarks>
        [HiddenForDataBindingAttribute]   // hides this property for Data-Binding
        [Browsable(false)]               // hides this property for TypeDescriptor mechanism
        public string ChargeValue
        {
            get { return this.GetString(ChargeFieldID); }
        }

		/// <summary>
		/// Gets or sets the item's 'Menge'.
		/// </summary>
		public System.Decimal? Menge
		{
			// Menge keeps null distinct from a stored zero; MengeValue returns 0 for both.
			get { return this.GetNullableDecimal(MengeFieldID); }
			set { this[MengeFieldID] = value; }
		}
        /// <summary>
        /// Gets the item's 'Menge'.
        /// </summary>
        /// <remarks>
        /// Returns 0 if the field value is DBNull.
        /// Provided for databinding scenarios.
        /// </remarks>
        [HiddenForDataBindingAttribute]   // hides this property for Data-Binding
        [Browsable(false)]               // hides this property for TypeDescriptor mechanism
        public decimal MengeValue
        {
            get { return this.GetDecimal(MengeFieldID); }
        }

		/// <summary>
		/// Gets or sets the item's 'Seriennummer'.
		/// </summary>
		public System.String Seriennummer
		{
			get { return this.GetNullableString(SeriennummerFieldID); }
			set { this[SeriennummerFieldID] = value; }
		}
        /// <summary>
        /// Gets the item's 'Seriennummer'.
        /// </summary>
        /// <remarks>
        /// Returns <see cref="string.Empty" /> if the field value is DBNull.
        /// Provided for databinding scenarios.
        /// </remarks>
        [HiddenForDataBindingAttribute]   // hides this property for Data-Binding
        [Browsable(false)]               // hides this property for TypeDescriptor mechanism
        public string SeriennummerValue
        {
            get { return this.GetString(SeriennummerFieldID); }
        }
        /// <summary>
		/// Gets or sets the item's 'Timestamp'.
		/// </summary>
        [HiddenForDataBindingAttribute]   // hides this property for Data-Binding
        [Browsable(false)]               // hides this property for TypeDescriptor mechanism
		public System.Byte[] Timestamp
		{
			// Timestamp carries the row version as raw bytes; keep the value read from the
			// database on the item so later writes refer to the same version.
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
			get { return typeof(LagerplatzbuchungenZugKngItem); }
		}

		#endregion
		#region Static Interface

		/// <summary>
		/// Create a new item of type LagerplatzbuchungenZugKngItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="mandant">The value of the 'Mandant' key field.</param>
		/// <param name="buchungsID">The value of the 'BuchungsID' key field.</param>
		/// <param name="counter">The value of the 'Counter' key field.</param>
		/// <returns>A LagerplatzbuchungenZugKngItem instance.</returns>
		public static LagerplatzbuchungenZugKngItem Create(IEntityAdapter adapter, System.Int16 mandant, System.Int32 buchungsID, System.Int32 counter)
		{
			// The adapter is attached only here; items built through the plain constructors carry
			// no adapter until one is assigned.
			return new LagerplatzbuchungenZugKngItem(mandant, buchungsID, counter) { Adapter = adapter };
		}

		/// <summary>
		/// Fetch an existing item of type LagerplatzbuchungenZugKngItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="mandant">The value of the 'Mandant' key field.</param>
		/// <param name="buchungsID">The value of the 'BuchungsID' key field.</param>
		/// <param name="counter">The value of the 'Counter' key field.</param>
		/// <returns>A LagerplatzbuchungenZugKngItem instance if there is an item matching the given argument, otherwise <c>null</c></returns>
		public static LagerplatzbuchungenZugKngItem Fetch(IEntityAdapter adapter, System.Int16 mandant, System.Int32 buchungsID, System.Int32 counter)
		{
			// Defaults to honouring database locks; pass true through the overload below to read
			// past them.
			return Fetch(adapter, mandant, buchungsID, counter, false);
		}

		/// <summary>
		/// Fetch an existing item of type LagerplatzbuchungenZugKngItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="mandant">The value of the 'Mandant' key field.</param>
		/// <param name="buchungsID">The value of the 'BuchungsID' key field.</param>
		/// <param name="counter">The value of the 'Counter' key field.</param>
		/// <param name="uncommittedSnapshot">If <c>true</c> ignores database locks for current operation, otherwise <c>false</c>.</param>
		/// <returns>A LagerplatzbuchungenZugKngItem instance if there is an item matching the given argument, otherwise <c>null</c></returns>
		public static LagerplatzbuchungenZugKngItem Fetch(IEntityAdapter adapter, System.Int16 mandant, System.Int32 buchungsID, System.Int32 counter, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			// Set before the clauses are added; the flag applies to the whole query, not to a
			// single clause.
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// All three key parts are added as clauses, so the query matches at most the one row
			// with this exact key.
			queryParameters.AddClauseParameter(MandantFieldID, mandant);
			queryParameters.AddClauseParameter(BuchungsIDFieldID, buchungsID);
			queryParameters.AddClauseParameter(CounterFieldID, counter);
			return Fetch(adapter, queryParameters);
		}

		/// <summary>
		/// Fetch an existing item of type LagerplatzbuchungenZugKngItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="parameters">A wrapper containing query options.</param>
		/// <returns>A LagerplatzbuchungenZugKngItem instance if there is an item matching the given argument, otherwise <c>null</c></returns>
		public static LagerplatzbuchungenZugKngItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns null when no row matches, so callers must check before using the result.
			return adapter.Fetch<LagerplatzbuchungenZugKngItem>(parameters);
		}

		/// <summary>
		/// Deletes item of type LagerplatzbuchungenZugKngItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="mandant">The value of the 'Mandant' key field.</param>
		/// <param name="buchungsID">The value of the 'BuchungsID' key field.</param>
		/// <param name="counter">The value of the 'Counter' key field.</param>
		/// <returns><c>true</c> when the item has sucessfully been deleted, otherwise <c>false</c>.</returns>
		public static bool Delete(IEntityAdapter adapter, System.Int16 mandant, System.Int32 buchungsID, System.Int32 counter)
		{
			// A bare item holding only the key is enough for the delete; no fetch happens first,
			// so other field values, including Timestamp, stay unset.
			LagerplatzbuchungenZugKngItem item = new LagerplatzbuchungenZugKngItem(mandant, buchungsID, counter);
			// Failure is reported as false rather than thrown; a missing row and a failed delete
			// both end up as false.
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
