namespace Renlarex.OfficeLine.Data.Entities.Main {
  using System;    
  using System.Data;
  using System.ComponentModel;
  using System.Text;
  using Renlarex.Core;
  using Renlarex.Core.Collections;
  using Renlarex.Core.ComponentModel;
  using Renlarex.OfficeLine.Data;

  #region Inherit using's
  
	using System.Data.SqlClient;
	using Renlarex.OfficeLine.Data;

  #endregion

  #region Entity Item Class

  /// <summary>
  /// <para>Represents a row of the <i>PPSFFUpdateprotokoll</i> table as a BLL entity.</para>
  /// <para>Fetches from the <i>PPSFFUpdateprotokoll</i> table.</para>
  /// <para>No description available.</para></summary>
  /// <remarks>
  /// <para>All instances of PpsFfUpdateprotokollItem type are created from within EntityCollection class.</para>
  /// </remarks>
  /// <example>
  /// The following example creates an instance of EntityItem and accesses some of its properties and methods.
  /// <code>
  /// Using System
  /// Using System.Data
  ///	Using Renlarex.OfficeLine.Data
  /// Using Renlarex.OfficeLine.Entities
  /// 
  /// IEntityAdapter adapter = EntityAdapterFactory.CreateInstance();
  /// 
  /// // do something useful with PpsFfUpdateprotokollItem
  /// </code>
  /// </example>
  #region Entity Class Attributes
  [System.SerializableAttribute()]
  #endregion

  public class PpsFfUpdateprotokollItem : EntityItem {

	#region Field Id definition

		/// <summary>
		/// Defines unique identity of the field Mandant.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// Defines unique identity of the field ProtokollId.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string ProtokollIdFieldID = "ProtokollId";
		/// <summary>
		/// Defines unique identity of the field UpdateTyp.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string UpdateTypFieldID = "UpdateTyp";
		/// <summary>
		/// Defines unique identity of the field Bearbeiter.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string BearbeiterFieldID = "Bearbeiter";
		/// <summary>
		/// Defines unique identity of the field UpdateDatum.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string UpdateDatumFieldID = "UpdateDatum";
		/// <summary>
		/// Defines unique identity of the field BelId.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string BelIdFieldID = "BelId";
		/// <summary>
		/// Defines unique identity of the field BelPosId.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string BelPosIdFieldID = "BelPosId";
		/// <summary>
		/// Defines unique identity of the field Belegnummer.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string BelegnummerFieldID = "Belegnummer";
		/// <summary>
		/// Defines unique identity of the field VorId.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string VorIdFieldID = "VorId";
		/// <summary>
		/// Defines unique identity of the field VorPosId.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string VorPosIdFieldID = "VorPosId";
		/// <summary>
		/// Defines unique identity of the field BelIdFa.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string BelIdFaFieldID = "BelIdFa";
		/// <summary>
		/// Defines unique identity of the field Fremdfertiger.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string FremdfertigerFieldID = "Fremdfertiger";
		/// <summary>
		/// Defines unique identity of the field AuspraegungId.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string AuspraegungIdFieldID = "AuspraegungId";
		/// <summary>
		/// Defines unique identity of the field Artikelnummer.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string ArtikelnummerFieldID = "Artikelnummer";
		/// <summary>
		/// Defines unique identity of the field Massnahme.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string MassnahmeFieldID = "Massnahme";
		/// <summary>
		/// Defines unique identity of the field Timestamp.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string TimestampFieldID = "Timestamp";

		#endregion Field Id definition
    
	#region Constructors
    
    /// <summary>
    /// Constructs a new instance of the PpsFfUpdateprotokollItem class.
    /// </summary>
    public PpsFfUpdateprotokollItem() {}

		/// <summary>
		/// Creates a new instance of the PpsFfUpdateprotokollItem class.
		/// </summary>
		/// <param name="mandant">Initial value of property Mandant.</param>
		public PpsFfUpdateprotokollItem(short mandant) {
			// Only the client is set here; ProtokollId, the second key part, is left to be
			// assigned later or by the database.
			Mandant = mandant;
		}
		/// <summary>
		/// Creates a new instance of the PpsFfUpdateprotokollItem class.
		/// </summary>
		public PpsFfUpdateprotokollItem(PpsFfUpdateprotokollItem source) {
			// Copies all values from the source, including key and Timestamp.
			this.Clone(source);
		}

    #endregion Constructors
    
	#region Properties

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property Mandant.
    /// </summary>
    public short Mandant {
      get { return base.GetInt16(MandantFieldID); }
      set { base[MandantFieldID] = value; }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property ProtokollId.
    /// </summary>
    public int ProtokollId {
      // Second key part; a new item from the single-argument constructor has it unset.
      get { return base.GetInt32(ProtokollIdFieldID); }
      set { base[ProtokollIdFieldID] = value; }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property UpdateTyp.
    /// </summary>
    public string UpdateTyp {
      // Read as a plain string, not nullable, and it has no Value counterpart.
      get { return base.GetString(UpdateTypFieldID); }
      set { base[UpdateTypFieldID] = value; }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property Bearbeiter.
    /// </summary>
    public string Bearbeiter {
      // Null when no editor is stored; BearbeiterValue returns the string default instead.
      get { return base.GetNullableString(BearbeiterFieldID); }
      set { base[BearbeiterFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the ##Field-Name|text## Bearbeiter property or default value when it is null.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public string BearbeiterValue {
      get {
        return base.GetString(BearbeiterFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property UpdateDatum.
    /// </summary>
    public DateTime? UpdateDatum {
      // Null when empty; UpdateDatumValue gives the DateTime default instead, so an empty date
      // shows up as that value.
      get { return base.GetNullableDateTime(UpdateDatumFieldID); }
      set { base[UpdateDatumFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the ##Field-Name|text## UpdateDatum property or default value when it is null.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public DateTime UpdateDatumValue {
      get {
        return base.GetDateTime(UpdateDatumFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property BelId.
    /// </summary>
    public int? BelId {
      // The document references in this log are all nullable, so a log row may exist without a
      // link to a document.
      get { return base.GetNullableInt32(BelIdFieldID); }
      set { base[BelIdFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the ##Field-Name|text## BelId property or default value when it is null.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public int BelIdValue {
      // Returns the int default for an empty column, which cannot be told apart from a stored
      // zero.
      get {
        return base.GetInt32(BelIdFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property BelPosId.
    /// </summary>
    public int? BelPosId {
      get { return base.GetNullableInt32(BelPosIdFieldID); }
      set { base[BelPosIdFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the ##Field-Name|text## BelPosId property or default value when it is null.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public int BelPosIdValue {
      get {
        return base.GetInt32(BelPosIdFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property Belegnummer.
    /// </summary>
    public string Belegnummer {
      get { return base.GetNullableString(BelegnummerFieldID); }
      set { base[BelegnummerFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the ##Field-Name|text## Belegnummer property or default value when it is null.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public string BelegnummerValue {
      get {
        return base.GetString(BelegnummerFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property VorId.
    /// </summary>
    public int? VorId {
      get { return base.GetNullableInt32(VorIdFieldID); }
      set { base[VorIdFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the ##Field-Name|text## VorId property or default value when it is null.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public int VorIdValue {
      get {
        return base.GetInt32(VorIdFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property VorPosId.
    /// </summary>
    public int? VorPosId {
      get { return base.GetNullableInt32(VorPosIdFieldID); }
      set { base[VorPosIdFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the ##Field-Name|text## VorPosId property or default value when it is null.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public int VorPosIdValue {
      get {
        return base.GetInt32(VorPosIdFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property BelIdFa.
    /// </summary>
    public int? BelIdFa {
      get { return base.GetNullableInt32(BelIdFaFieldID); }
      set { base[BelIdFaFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the ##Field-Name|text## BelIdFa property or default value when it is null.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public int BelIdFaValue {
      get {
        return base.GetInt32(BelIdFaFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property Fremdfertiger.
    /// </summary>
    public string Fremdfertiger {
      get { return base.GetNullableString(FremdfertigerFieldID); }
      set { base[FremdfertigerFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the ##Field-Name|text## Fremdfertiger property or default value when it is null.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public string FremdfertigerValue {
      get {
        return base.GetString(FremdfertigerFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property AuspraegungId.
    /// </summary>
    public int? AuspraegungId {
      get { return base.GetNullableInt32(AuspraegungIdFieldID); }
      set { base[AuspraegungIdFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the ##Field-Name|text## AuspraegungId property or default value when it is null.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public int AuspraegungIdValue {
      get {
        return base.GetInt32(AuspraegungIdFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property Artikelnummer.
    /// </summary>
    public string Artikelnummer {
      get { return base.GetNullableString(ArtikelnummerFieldID); }
      set { base[ArtikelnummerFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the ##Field-Name|text## Artikelnummer property or default value when it is null.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public string ArtikelnummerValue {
      get {
        return base.GetString(ArtikelnummerFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property Massnahme.
    /// </summary>
    public string Massnahme {
      get { return base.GetNullableString(MassnahmeFieldID); }
      set { base[MassnahmeFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the ##Field-Name|text## Massnahme property or default value when it is null.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public string MassnahmeValue {
      get {
        return base.GetString(MassnahmeFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property Timestamp.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public byte[] Timestamp {
      // Row version bytes used for concurrency checks; hidden from binding so the user never edits
      // them.
      get { return base.GetBytes(TimestampFieldID); }
      set { base[TimestampFieldID] = value; }
    }

    #endregion Properties

    #region Public Override Properties

    /// <summary>
    /// Gets the type of the entity.
    /// </summary>
    public override Type EntityType {
      // Lets the base entity and adapter map this type to its table.
      get { return typeof(PpsFfUpdateprotokollItem); }
    }

    #endregion // Public Override Properties

    #region Public Static Create methods
    /// <summary>
    /// Creates a new instance of the PpsFfUpdateprotokollItem class and populates it with the specified values.
    /// The item is initialized for inserts to the database.
    /// </summary>
    /// <param name="adapter">The IEntityAdapter instance used to fetch the item.</param>
    /// <param name="mandant">Property value.</param>
    public static PpsFfUpdateprotokollItem Create(IEntityAdapter adapter, 
        short mandant) {
      // Only the client is set; ProtokollId stays unset, so saving relies on it being filled
      // before or during the insert.
      PpsFfUpdateprotokollItem item = new PpsFfUpdateprotokollItem(mandant);
      // Attached so later save calls know which adapter to use.
      item.Adapter = adapter;
      return item;
    }
    #endregion // Public Static Create methods

    #region Public Static Fetch Methods based on primary keys
    /// <overloads>
    /// <summary>
    /// Executes a query that returns a new, filled instance of PpsFfUpdateprotokollItem.
    /// </summary>
    /// <remarks>
    /// Executes a query that returns a new, filled instance of PpsFfUpdateprotokollItem.
    /// </remarks>
    /// </overloads>
    /// <summary>
    /// Executes a query that returns a new, filled instance of PpsFfUpdateprotokollItem.
    /// </summary>
    /// <remarks>
    /// Executes a query that returns a new, filled instance of PpsFfUpdateprotokollItem.
    /// </remarks>
    /// <param name="adapter">The IEntityAdapter instance used to fetch the item.</param>
    /// <param name="mandant">Key field</param>
    /// <param name="protokollId">Key field</param>
    public static PpsFfUpdateprotokollItem Fetch(IEntityAdapter adapter, short mandant, int protokollId) {
      // Defaults to committed reads.
      return Fetch(adapter, mandant, protokollId, false);
    }
    
    /// <summary>
    /// Executes a query that returns a new, filled instance of PpsFfUpdateprotokollItem.
    /// </summary>
    /// <remarks>
    /// Executes a query that returns a new, filled instance of PpsFfUpdateprotokollItem.
    /// </remarks>
    /// <param name="adapter">The IEntityAdapter instance used to fetch the item.</param>
    /// <param name="mandant">Key field</param>
    /// <param name="protokollId">Key field</param>
    /// <param name="uncommittedSnapshot">A boolean that defines if the fetch uncommitted reads (snapshot) or not.
    /// <p>By Default is False => committed reads.</p>
    ///</param>
    public static PpsFfUpdateprotokollItem Fetch(IEntityAdapter adapter, short mandant, int protokollId, bool uncommittedSnapshot) {
      QueryParameterList parameters = new QueryParameterList();
      parameters.UncommittedSnapshot = uncommittedSnapshot;
      // Client and ProtokollId together form the key, so at most one row matches.
      parameters.AddClauseParameter(MandantFieldID, mandant);
      parameters.AddClauseParameter(ProtokollIdFieldID, protokollId);
      return PpsFfUpdateprotokollItem.Fetch(adapter, parameters);
    }
    #endregion // Public Static Fetch Methods

    #region Public Static Fetch Method based on QueryParameterList

    /// <summary>
    /// Executes a query that returns a new, filled instance of PpsFfUpdateprotokollItem
    /// using a QueryParameterList.
    /// </summary>
    /// <remarks>
    /// This method performs a custom query on the database using more advanced options given
    /// by the QueryParameterList.
    /// </remarks>
    /// <param name="adapter">The IEntityAdapter instance used to fetch the item.</param>
    /// <param name="parameters">The Renlarex.OfficeLine.Data.QueryParameterList object
    /// specifying the complex where clause, filters or sorting conditions of this query.</param>
    public static PpsFfUpdateprotokollItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
      // The adapter decides what comes back when nothing matches.
      return adapter.Fetch<PpsFfUpdateprotokollItem>(parameters);
    }

    #endregion // Public Static Fetch Method based on QueryParameterList

    #region Public Static Delete methods

    /// <summary>
    /// This method executes a SQL DELETE that deletes a row of the <i>PPSFFUpdateprotokoll</i>.
    /// </summary>
    /// <param name="adapter">The IEntityAdapter instance used to delete the PpsFfUpdateprotokollItem.</param>
    /// <param name="mandant">Key field</param>
    /// <param name="protokollId">Key field</param>
    public static bool Delete (IEntityAdapter adapter, short mandant, int protokollId) {
      // A key-only item just names the row to delete; no Timestamp is set.
      PpsFfUpdateprotokollItem entity = new PpsFfUpdateprotokollItem(mandant);
      // ProtokollId is not part of the constructor, so it must be set here or the delete would
      // target the wrong key.
      entity.ProtokollId = protokollId;
      // Failure is reported as false rather than thrown.
      return adapter.TryDelete(entity).IsSucceeded;
    }
    #endregion // Public Static Delete methods
    
    #region Protected Override Update data method

    /// <summary>
    /// Updates the child entity with the key values from the reference item.
    /// </summary>
    protected override void UpdateConstrainedData(IEntityItem childEntity) {}

    #endregion // Protected Override Update data method

  } // PpsFfUpdateprotokollItem
    
  #endregion // Entity Item Classes

}
