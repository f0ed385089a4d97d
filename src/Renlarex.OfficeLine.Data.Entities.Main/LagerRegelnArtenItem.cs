namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Data;
    using System.ComponentModel;
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// Represents an item of type LagerRegelnArtenItem.
	/// </summary>
	[Serializable()]
	public class LagerRegelnArtenItem : EntityItem
	{
        #region Constants

		/// <summary>
		/// The identifier of the 'Regelkennung' field.
		/// </summary>
		public const string RegelkennungFieldID = "Regelkennung";

		/// <summary>
		/// The identifier of the 'Bezeichnung' field.
		/// </summary>
		public const string BezeichnungFieldID = "Bezeichnung";

		/// <summary>
		/// The identifier of the 'Standardtext' field.
		/// </summary>
		public const string StandardtextFieldID = "Standardtext";

		/// <summary>
		/// The identifier of the 'Bestandswirkung' field.
		/// </summary>
		public const string BestandswirkungFieldID = "Bestandswirkung";

		/// <summary>
		/// The identifier of the 'PrioritaetPlatzbezeichnung' field.
		/// </summary>
		public const string PrioritaetPlatzbezeichnungFieldID = "PrioritaetPlatzbezeichnung";

		/// <summary>
		/// The identifier of the 'PrioritaetMengeOptimieren' field.
		/// </summary>
		public const string PrioritaetMengeOptimierenFieldID = "PrioritaetMengeOptimieren";

		/// <summary>
		/// The identifier of the 'PrioritaetPlatzauslastung' field.
		/// </summary>
		public const string PrioritaetPlatzauslastungFieldID = "PrioritaetPlatzauslastung";

		/// <summary>
		/// The identifier of the 'Anzeige' field.
		/// </summary>
		public const string AnzeigeFieldID = "Anzeige";

		/// <summary>
		/// The identifier of the 'Timestamp' field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
        #endregion

		#region Constructors/destructors

		/// <summary>
		/// Initializes a new instance of the <see cref="LagerRegelnArtenItem" /> class.
		/// </summary>
		public LagerRegelnArtenItem()
			: base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="LagerRegelnArtenItem" /> class.
		/// </summary>
		/// <param name="regelkennung">The value of the 'Regelkennung' key field.</param>
		public LagerRegelnArtenItem(System.String regelkennung)
			: this()
		{
			// Regelkennung is the only key field, so this single value identifies the rule kind
			// for Fetch, Delete and FindItem.
			Regelkennung = regelkennung;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="LagerRegelnArtenItem" /> class by cloning the given item.
		/// </summary>
		/// <param name="source">The source.</param>
		public LagerRegelnArtenItem(LagerRegelnArtenItem source)
			: this()
		{
			// The clone copies every field including Timestamp, so the copy refers to the same row
			// version as its source.
			this.Clone(source);
		}

		#endregion

		#region Properties

		/// <summary>
		/// Gets or sets the item's 'Regelkennung'.
		/// </summary>
		public System.String Regelkennung
		{
			// The key uses the non-nullable string getter, so a DBNull key reads as an empty
			// string, not null.
			get { return this.GetString(RegelkennungFieldID); }
			set { this[RegelkennungFieldID] = value; }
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
		/// Gets or sets the item's 'Standardtext'.
		/// </summary>
		public System.String Standardtext
		{
			get { return this.GetNullableString(StandardtextFieldID); }
			set { this[StandardtextFieldID] = value; }
		}
        /// <summary>
        /// Gets the item's 'Standardtext'.
        /// </summary>
        /// <remarks>
        /// Returns <see cref="string.Empty" /> if the field value is DBNull.
        /// Provided for databinding scenarios.
        /// </remarks>
        [HiddenForDataBindingAttribute]   // hides this property for Data-Binding
        [Browsable(false)]               // hides this property for TypeDescriptor mechanism
        public string StandardtextValue
        {
            get { return this.GetString(StandardtextFieldID); }
        }

		/// <summary>
		/// Gets or sets the item's 'Bestandswirkung'.
		/// </summary>
		public System.Int16? Bestandswirkung
		{
			// Null means no Bestandswirkung is stored; BestandswirkungValue reads that as 0, the
			// same as a stored 0.
			get { return this.GetNullableInt16(BestandswirkungFieldID); }
			set { this[BestandswirkungFieldID] = value; }
		}
        /// <summary>
        /// Gets the item's 'Bestandswirkung'.
        /// </summary>
        /// <remarks>
        /// Returns 0 if the field value is DBNull.
        /// Provided for databinding scenarios.
        /// </remarks>
        [HiddenForDataBindingAttribute]   // hides this property for Data-Binding
        [Browsable(false)]               // hides this property for TypeDescriptor mechanism
        public Int16 BestandswirkungValue
        {
            get { return this.GetInt16(BestandswirkungFieldID); }
        }

		/// <summary>
		/// Gets or sets the item's 'PrioritaetPlatzbezeichnung'.
		/// </summary>
		public System.Int16? PrioritaetPlatzbezeichnung
		{
			// The three priority fields are nullable Int16; their Value counterparts read a
			// missing priority as 0, so a 0 there does not show whether one was set.
			get { return this.GetNullableInt16(PrioritaetPlatzbezeichnungFieldID); }
			set { this[PrioritaetPlatzbezeichnungFieldID] = value; }
		}
        /// <summary>
        /// Gets the item's 'PrioritaetPlatzbezeichnung'.
        /// </summary>
        /// <remarks>
        /// Returns 0 if the field value is DBNull.
        /// Provided for databinding scenarios.
        /// </remarks>
        [HiddenForDataBindingAttribute]   // hides this property for Data-Binding
        [Browsable(false)]               // hides this property for TypeDescriptor mechanism
        public Int16 PrioritaetPlatzbezeichnungValue
        {
            get { return this.GetInt16(PrioritaetPlatzbezeichnungFieldID); }
        }

		/// <summary>
		/// Gets or sets the item's 'PrioritaetMengeOptimieren'.
		/// </summary>
		public System.Int16? PrioritaetMengeOptimieren
		{
			get { return this.GetNullableInt16(PrioritaetMengeOptimierenFieldID); }
			set { this[PrioritaetMengeOptimierenFieldID] = value; }
		}
        /// <summary>
        /// Gets the item's 'PrioritaetMengeOptimieren'.
        /// </summary>
        /// <remarks>
        /// Returns 0 if the field value is DBNull.
        /// Provided for databinding scenarios.
        /// </remarks>
        [HiddenForDataBindingAttribute]   // hides this property for Data-Binding
        [Browsable(false)]               // hides this property for TypeDescriptor mechanism
        public Int16 PrioritaetMengeOptimierenValue
        {
            get { return this.GetInt16(PrioritaetMengeOptimierenFieldID); }
        }

		/// <summary>
		/// Gets or sets the item's 'PrioritaetPlatzauslastung'.
		/// </summary>
		public System.Int16? PrioritaetPlatzauslastung
		{
			get { return this.GetNullableInt16(PrioritaetPlatzauslastungFieldID); }
			set { this[PrioritaetPlatzauslastungFieldID] = value; }
		}
        /// <summary>
        /// Gets the item's 'PrioritaetPlatzauslastung'.
        /// </summary>
        /// <remarks>
        /// Returns 0 if the field value is DBNull.
        /// Provided for databinding scenarios.
        /// </remarks>
        [HiddenForDataBindingAttribute]   // hides this property for Data-Binding
        [Browsable(false)]               // hides this property for TypeDescriptor mechanism
        public Int16 PrioritaetPlatzauslastungValue
        {
            get { return this.GetInt16(PrioritaetPlatzauslastungFieldID); }
        }

		/// <summary>
		/// Gets or sets the item's 'Anzeige'.
		/// </summary>
		public System.Int16? Anzeige
		{
			// Anzeige keeps null separate from 0; AnzeigeValue does not.
			get { return this.GetNullableInt16(AnzeigeFieldID); }
			set { this[AnzeigeFieldID] = value; }
		}
        /// <summary>
        /// Gets the item's 'Anzeige'.
        /// </summary>
        /// <remarks>
        /// Returns 0 if the field value is DBNull.
        /// Provided for databinding scenarios.
        /// </remarks>
        [HiddenForDataBindingAttribute]   // hides this property for Data-Binding
        [Browsable(false)]               // hides this property for TypeDescriptor mechanism
        public Int16 AnzeigeValue
        {
            get { return this.GetInt16(AnzeigeFieldID); }
        }
        /// <summary>
		/// Gets or sets the item's 'Timestamp'.
		/// </summary>
        [HiddenForDataBindingAttribute]   // hides this property for Data-Binding
        [Browsable(false)]               // hides this property for TypeDescriptor mechanism
		public System.Byte[] Timestamp
		{
			// Row version bytes; keep the fetched value on the item for later writes to this row.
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
			get { return typeof(LagerRegelnArtenItem); }
		}

		#endregion
		#region Static Interface

		/// <summary>
		/// Create a new item of type LagerRegelnArtenItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="regelkennung">The value of the 'Regelkennung' key field.</param>
		/// <returns>A LagerRegelnArtenItem instance.</returns>
		public static LagerRegelnArtenItem Create(IEntityAdapter adapter, System.String regelkennung)
		{
			// The adapter is set only on items made here; constructor-built items have none.
			return new LagerRegelnArtenItem(regelkennung) { Adapter = adapter };
		}

		/// <summary>
		/// Fetch an existing item of type LagerRegelnArtenItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="regelkennung">The value of the 'Regelkennung' key field.</param>
		/// <returns>A LagerRegelnArtenItem instance if there is an item matching the given argument, otherwise <c>null</c></returns>
		public static LagerRegelnArtenItem Fetch(IEntityAdapter adapter, System.String regelkennung)
		{
			// Defaults to honouring database locks.
			return Fetch(adapter, regelkennung, false);
		}

		/// <summary>
		/// Fetch an existing item of type LagerRegelnArtenItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="regelkennung">The value of the 'Regelkennung' key field.</param>
		/// <param name="uncommittedSnapshot">If <c>true</c> ignores database locks for current operation, otherwise <c>false</c>.</param>
		/// <returns>A LagerRegelnArtenItem instance if there is an item matching the given argument, otherwise <c>null</c></returns>
		public static LagerRegelnArtenItem Fetch(IEntityAdapter adapter, System.String regelkennung, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// Regelkennung alone forms the key, so the query returns at most one row.
			queryParameters.AddClauseParameter(RegelkennungFieldID, regelkennung);
			return Fetch(adapter, queryParameters);
		}

		/// <summary>
		/// Fetch an existing item of type LagerRegelnArtenItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="parameters">A wrapper containing query options.</param>
		/// <returns>A LagerRegelnArtenItem instance if there is an item matching the given argument, otherwise <c>null</c></returns>
		public static LagerRegelnArtenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns null when no rule kind matches the parameters.
			return adapter.Fetch<LagerRegelnArtenItem>(parameters);
		}

		/// <summary>
		/// Deletes item of type LagerRegelnArtenItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="regelkennung">The value of the 'Regelkennung' key field.</param>
		/// <returns><c>true</c> when the item has sucessfully been deleted, otherwise <c>false</c>.</returns>
		public static bool Delete(IEntityAdapter adapter, System.String regelkennung)
		{
			// Deletes by key only; the item holds no other field values.
			LagerRegelnArtenItem item = new LagerRegelnArtenItem(regelkennung);
			// Any failure is returned as false rather than thrown.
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
