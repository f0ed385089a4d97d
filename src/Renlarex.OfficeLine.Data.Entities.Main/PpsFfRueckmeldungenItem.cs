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
  /// <para>Represents a row of the <i>PPSFFRueckmeldungen</i> table as a BLL entity.</para>
  /// <para>Fetches from the <i>PPSFFRueckmeldungen</i> table.</para>
  /// <para>No description available.</para></summary>
  /// <remarks>
  /// <para>All instances of PpsFfRueckmeldungenItem type are created from within EntityCollection class.</para>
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
  /// // do something useful with PpsFfRueckmeldungenItem
  /// </code>
  /// </example>
  #region Entity Class Attributes
  [System.SerializableAttribute()]
  #endregion

  public class PpsFfRueckmeldungenItem : EntityItem {

	#region Field Id definition

		/// <summary>
		/// Defines unique identity of the field BelIDFa.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string BelIDFaFieldID = "BelIDFa";
		/// <summary>
		/// Defines unique identity of the field BelIDWe.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string BelIDWeFieldID = "BelIDWe";
		/// <summary>
		/// Defines unique identity of the field BelPosIDWe.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string BelPosIDWeFieldID = "BelPosIDWe";
		/// <summary>
		/// Defines unique identity of the field Mandant.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// Defines unique identity of the field VorID.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string VorIDFieldID = "VorID";
		/// <summary>
		/// Defines unique identity of the field VorPosID.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string VorPosIDFieldID = "VorPosID";
		/// <summary>
		/// Defines unique identity of the field RueckmeldungID.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string RueckmeldungIDFieldID = "RueckmeldungID";
		/// <summary>
		/// Defines unique identity of the field Menge.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string MengeFieldID = "Menge";
		/// <summary>
		/// Defines unique identity of the field MengeBasis.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string MengeBasisFieldID = "MengeBasis";
		/// <summary>
		/// Defines unique identity of the field Gutmenge.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string GutmengeFieldID = "Gutmenge";
		/// <summary>
		/// Defines unique identity of the field Lieferpreis.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string LieferpreisFieldID = "Lieferpreis";
		/// <summary>
		/// Defines unique identity of the field Produktpreis.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string ProduktpreisFieldID = "Produktpreis";
		/// <summary>
		/// Defines unique identity of the field Artikelnummer.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string ArtikelnummerFieldID = "Artikelnummer";
		/// <summary>
		/// Defines unique identity of the field AuspraegungID.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string AuspraegungIDFieldID = "AuspraegungID";
		/// <summary>
		/// Defines unique identity of the field Bewegungsdatum.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string BewegungsdatumFieldID = "Bewegungsdatum";
		/// <summary>
		/// Defines unique identity of the field LagerJobID.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string LagerJobIDFieldID = "LagerJobID";
		/// <summary>
		/// Defines unique identity of the field LagerBuchID.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string LagerBuchIDFieldID = "LagerBuchID";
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
    /// Constructs a new instance of the PpsFfRueckmeldungenItem class.
    /// </summary>
    public PpsFfRueckmeldungenItem() {}

		/// <summary>
		/// Creates a new instance of the PpsFfRueckmeldungenItem class.
		/// </summary>
		/// <param name="belIDFa">Initial value of property BelIDFa.</param>
		/// <param name="belIDWe">Initial value of property BelIDWe.</param>
		/// <param name="belPosIDWe">Initial value of property BelPosIDWe.</param>
		/// <param name="mandant">Initial value of property Mandant.</param>
		public PpsFfRueckmeldungenItem(int belIDFa, int belIDWe, int belPosIDWe, short mandant) {
			// These four values are the key of the row; Fetch, Delete and the set's FindItem all
			// match on exactly these four.
			BelIDFa = belIDFa;
			BelIDWe = belIDWe;
			BelPosIDWe = belPosIDWe;
			Mandant = mandant;
		}
		/// <summary>
		/// Creates a new instance of the PpsFfRueckmeldungenItem class.
		/// </summary>
		public PpsFfRueckmeldungenItem(PpsFfRueckmeldungenItem source) {
			// Copies all field values from the source, including the key and Timestamp, so the
			// copy addresses the same row.
			this.Clone(source);
		}

    #endregion Constructors
    
	#region Properties

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property BelIDFa.
    /// </summary>
    public int BelIDFa {
      // Non-nullable key column read as a plain int.
      get { return base.GetInt32(BelIDFaFieldID); }
      set { base[BelIDFaFieldID] = value; }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property BelIDWe.
    /// </summary>
    public int BelIDWe {
      get { return base.GetInt32(BelIDWeFieldID); }
      set { base[BelIDWeFieldID] = value; }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property BelPosIDWe.
    /// </summary>
    public int BelPosIDWe {
      get { return base.GetInt32(BelPosIDWeFieldID); }
      set { base[BelPosIDWeFieldID] = value; }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property Mandant.
    /// </summary>
    public short Mandant {
      // The client number is a short; every fetch, delete and find in this file includes it in the
      // key.
      get { return base.GetInt16(MandantFieldID); }
      set { base[MandantFieldID] = value; }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property VorID.
    /// </summary>
    public int? VorID {
      // Returns null when the column holds no value; use VorIDValue where a plain int is required.
      get { return base.GetNullableInt32(VorIDFieldID); }
      set { base[VorIDFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the ##Field-Name|text## VorID property or default value when it is null.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public int VorIDValue {
      // Unlike VorID this never returns null; an empty column yields the type's default instead,
      // so a missing value and zero cannot be told apart here.
      get {
        return base.GetInt32(VorIDFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property VorPosID.
    /// </summary>
    public int? VorPosID {
      get { return base.GetNullableInt32(VorPosIDFieldID); }
      set { base[VorPosIDFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the ##Field-Name|text## VorPosID property or default value when it is null.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public int VorPosIDValue {
      get {
        return base.GetInt32(VorPosIDFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property RueckmeldungID.
    /// </summary>
    public int? RueckmeldungID {
      get { return base.GetNullableInt32(RueckmeldungIDFieldID); }
      set { base[RueckmeldungIDFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the ##Field-Name|text## RueckmeldungID property or default value when it is null.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public int RueckmeldungIDValue {
      get {
        return base.GetInt32(RueckmeldungIDFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property Menge.
    /// </summary>
    public decimal? Menge {
      // Nullable quantity; MengeValue turns an empty value into the decimal default.
      get { return base.GetNullableDecimal(MengeFieldID); }
      set { base[MengeFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the ##Field-Name|text## Menge property or default value when it is null.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public decimal MengeValue {
      get {
        // Returns the default for an empty column, so sums over MengeValue treat missing
        // quantities as zero.
        return base.GetDecimal(MengeFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property MengeBasis.
    /// </summary>
    public decimal? MengeBasis {
      get { return base.GetNullableDecimal(MengeBasisFieldID); }
      set { base[MengeBasisFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the ##Field-Name|text## MengeBasis property or default value when it is null.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public decimal MengeBasisValue {
      get {
        return base.GetDecimal(MengeBasisFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property Gutmenge.
    /// </summary>
    public decimal? Gutmenge {
      get { return base.GetNullableDecimal(GutmengeFieldID); }
      set { base[GutmengeFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the ##Field-Name|text## Gutmenge property or default value when it is null.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public decimal GutmengeValue {
      get {
        return base.GetDecimal(GutmengeFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property Lieferpreis.
    /// </summary>
    public decimal? Lieferpreis {
      get { return base.GetNullableDecimal(LieferpreisFieldID); }
      set { base[LieferpreisFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the ##Field-Name|text## Lieferpreis property or default value when it is null.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public decimal LieferpreisValue {
      get {
        return base.GetDecimal(LieferpreisFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property Produktpreis.
    /// </summary>
    public decimal? Produktpreis {
      get { return base.GetNullableDecimal(ProduktpreisFieldID); }
      set { base[ProduktpreisFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the ##Field-Name|text## Produktpreis property or default value when it is null.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public decimal ProduktpreisValue {
      get {
        return base.GetDecimal(ProduktpreisFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property Artikelnummer.
    /// </summary>
    public string Artikelnummer {
      // Returns null for an empty column, while ArtikelnummerValue returns the string default
      // instead.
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
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property AuspraegungID.
    /// </summary>
    public int? AuspraegungID {
      get { return base.GetNullableInt32(AuspraegungIDFieldID); }
      set { base[AuspraegungIDFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the ##Field-Name|text## AuspraegungID property or default value when it is null.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public int AuspraegungIDValue {
      get {
        return base.GetInt32(AuspraegungIDFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property Bewegungsdatum.
    /// </summary>
    public DateTime? Bewegungsdatum {
      // Null when no movement date is stored; BewegungsdatumValue returns the DateTime default in
      // that case.
      get { return base.GetNullableDateTime(BewegungsdatumFieldID); }
      set { base[BewegungsdatumFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the ##Field-Name|text## Bewegungsdatum property or default value when it is null.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public DateTime BewegungsdatumValue {
      get {
        return base.GetDateTime(BewegungsdatumFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property LagerJobID.
    /// </summary>
    public int? LagerJobID {
      get { return base.GetNullableInt32(LagerJobIDFieldID); }
      set { base[LagerJobIDFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the ##Field-Name|text## LagerJobID property or default value when it is null.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public int LagerJobIDValue {
      get {
        return base.GetInt32(LagerJobIDFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property LagerBuchID.
    /// </summary>
    public int? LagerBuchID {
      get { return base.GetNullableInt32(LagerBuchIDFieldID); }
      set { base[LagerBuchIDFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the ##Field-Name|text## LagerBuchID property or default value when it is null.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public int LagerBuchIDValue {
      get {
        return base.GetInt32(LagerBuchIDFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property Timestamp.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public byte[] Timestamp {
      // Row version bytes compared on update and delete; they are hidden from binding so the user
      // cannot edit them.
      get { return base.GetBytes(TimestampFieldID); }
      set { base[TimestampFieldID] = value; }
    }

    #endregion Properties

    #region Public Override Properties

    /// <summary>
    /// Gets the type of the entity.
    /// </summary>
    public override Type EntityType {
      // Lets the base entity and adapter resolve the table and columns for this type.
      get { return typeof(PpsFfRueckmeldungenItem); }
    }

    #endregion // Public Override Properties

    #region Public Static Create methods
    /// <summary>
    /// Creates a new instance of the PpsFfRueckmeldungenItem class and populates it with the specified values.
    /// The item is initialized for inserts to the database.
    /// </summary>
    /// <param name="adapter">The IEntityAdapter instance used to fetch the item.</param>
    /// <param name="belIDFa">Property value.</param>
    /// <param name="belIDWe">Property value.</param>
    /// <param name="belPosIDWe">Property value.</param>
    /// <param name="mandant">Property value.</param>
    public static PpsFfRueckmeldungenItem Create(IEntityAdapter adapter, 
        int belIDFa, 
        int belIDWe, 
        int belPosIDWe, 
        short mandant) {
      // Only the key is set; all other columns stay empty until assigned, and the item is meant
      // for an insert, not an update.
      PpsFfRueckmeldungenItem item = new PpsFfRueckmeldungenItem(belIDFa, belIDWe, belPosIDWe, mandant);
      // The adapter is attached so later save calls on the item know which connection to use.
      item.Adapter = adapter;
      return item;
    }
    #endregion // Public Static Create methods

    #region Public Static Fetch Methods based on primary keys
    /// <overloads>
    /// <summary>
    /// Executes a query that returns a new, filled instance of PpsFfRueckmeldungenItem.
    /// </summary>
    /// <remarks>
    /// Executes a query that returns a new, filled instance of PpsFfRueckmeldungenItem.
    /// </remarks>
    /// </overloads>
    /// <summary>
    /// Executes a query that returns a new, filled instance of PpsFfRueckmeldungenItem.
    /// </summary>
    /// <remarks>
    /// This version of fetch is based only on the primary key fields.
    /// </remarks>
    /// <param name="adapter">The IEntityAdapter instance used to fetch the item.</param>
    /// <param name="belIDFa">Key field</param>
    /// <param name="belIDWe">Key field</param>
    /// <param name="belPosIDWe">Key field</param>
    /// <param name="mandant">Key field</param>
    public static PpsFfRueckmeldungenItem Fetch(IEntityAdapter adapter, int belIDFa, int belIDWe, int belPosIDWe, short mandant) {
      // Defaults to committed reads.
      return Fetch(adapter, belIDFa, belIDWe, belPosIDWe, mandant, false);
    }
    
    /// <summary>
    /// Executes a query that returns a new, filled instance of PpsFfRueckmeldungenItem.
    /// </summary>
    /// <remarks>
    /// This version of fetch is based only on the primary key fields.
    /// </remarks>
    /// <param name="adapter">The IEntityAdapter instance used to fetch the item.</param>
    /// <param name="belIDFa">Key field</param>
    /// <param name="belIDWe">Key field</param>
    /// <param name="belPosIDWe">Key field</param>
    /// <param name="mandant">Key field</param>
    /// <param name="uncommittedSnapshot">A boolean that defines if the fetch uncommitted reads (snapshot) or not.
    /// <p>By Default is False => committed reads.</p>
    ///</param>
    public static PpsFfRueckmeldungenItem Fetch(IEntityAdapter adapter, int belIDFa, int belIDWe, int belPosIDWe, short mandant, bool uncommittedSnapshot) {
      QueryParameterList parameters = new QueryParameterList();
      // The read mode travels with the parameter list and must be set before the adapter runs the
      // query.
      parameters.UncommittedSnapshot = uncommittedSnapshot;
      parameters.AddClauseParameter(BelIDFaFieldID, belIDFa);
      parameters.AddClauseParameter(BelIDWeFieldID, belIDWe);
      parameters.AddClauseParameter(BelPosIDWeFieldID, belPosIDWe);
      // All four key fields are added, so at most one row can match; the client part keeps rows of
      // other clients out.
      parameters.AddClauseParameter(MandantFieldID, mandant);
      return PpsFfRueckmeldungenItem.Fetch(adapter, parameters);
    }
    #endregion // Public Static Fetch Methods

    #region Public Static Fetch Method based on QueryParameterList

    /// <summary>
    /// Executes a query that returns a new, filled instance of PpsFfRueckmeldungenItem
    /// using a QueryParameterList.
    /// </summary>
    /// <remarks>
    /// This method performs a custom query on the database using more advanced options given
    /// by the QueryParameterList.
    /// </remarks>
    /// <param name="adapter">The IEntityAdapter instance used to fetch the item.</param>
    /// <param name="parameters">The Renlarex.OfficeLine.Data.QueryParameterList object
    /// specifying the complex where clause, filters or sorting conditions of this query.</param>
    public static PpsFfRueckmeldungenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
      // What is returned when no row matches is decided by the adapter's Fetch.
      return adapter.Fetch<PpsFfRueckmeldungenItem>(parameters);
    }

    #endregion // Public Static Fetch Method based on QueryParameterList

    #region Public Static Delete methods

    /// <summary>
    /// This method executes a SQL DELETE that deletes a row of the <i>PPSFFRueckmeldungen</i>.
    /// </summary>
    /// <param name="adapter">The IEntityAdapter instance used to delete the PpsFfRueckmeldungenItem.</param>
    /// <param name="belIDFa">Key field</param>
    /// <param name="belIDWe">Key field</param>
    /// <param name="belPosIDWe">Key field</param>
    /// <param name="mandant">Key field</param>
    public static bool Delete (IEntityAdapter adapter, int belIDFa, int belIDWe, int belPosIDWe, short mandant) {
      // Builds a key-only item just to name the row to delete; no other field and no Timestamp is
      // set.
      PpsFfRueckmeldungenItem entity = new PpsFfRueckmeldungenItem(belIDFa, belIDWe, belPosIDWe, mandant);
      // TryDelete reports failure in its result instead of throwing here, so a missing row or a
      // refused delete both yield false.
      return adapter.TryDelete(entity).IsSucceeded;
    }
    #endregion // Public Static Delete methods
    
    #region Protected Override Update data method

    /// <summary>
    /// Updates the child entity with the key values from the reference item.
    /// </summary>
    protected override void UpdateConstrainedData(IEntityItem childEntity) {}

    #endregion // Protected Override Update data method

  } // PpsFfRueckmeldungenItem
    
  #endregion // Entity Item Classes

}
