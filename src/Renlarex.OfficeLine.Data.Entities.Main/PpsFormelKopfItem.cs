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
  /// <para>Represents a row of the <i>PPSFormelKopf</i> table as a BLL entity.</para>
  /// <para>Fetches from the <i>PPSFormelKopf</i> table.</para>
  /// <para>No description available.</para></summary>
  /// <remarks>
  /// <para>All instances of PpsFormelKopfItem type are created from within EntityCollection class.</para>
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
  /// // do something useful with PpsFormelKopfItem
  /// </code>
  /// </example>
  #region Entity Class Attributes
  [System.SerializableAttribute()]
  #endregion

  public class PpsFormelKopfItem : EntityItem {

	#region Field Id definition

		/// <summary>
		/// Defines unique identity of the field FormelID.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string FormelIDFieldID = "FormelID";
		/// <summary>
		/// Defines unique identity of the field Mandant.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// Defines unique identity of the field Bezeichnung.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string BezeichnungFieldID = "Bezeichnung";
		/// <summary>
		/// Defines unique identity of the field NKS.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string NKSFieldID = "NKS";
		/// <summary>
		/// Defines unique identity of the field Einheit.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string EinheitFieldID = "Einheit";
		/// <summary>
		/// Defines unique identity of the field ChangeText.
		/// </summary>
		/// <remarks>
		/// This string can be used in the PropertyDispatcher indexer to get or set the value of the property.
		/// </remarks>
		public const string ChangeTextFieldID = "ChangeText";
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
    /// Constructs a new instance of the PpsFormelKopfItem class.
    /// </summary>
    public PpsFormelKopfItem() {}

		/// <summary>
		/// Creates a new instance of the PpsFormelKopfItem class.
		/// </summary>
		/// <param name="formelID">Initial value of property FormelID.</param>
		/// <param name="mandant">Initial value of property Mandant.</param>
		public PpsFormelKopfItem(string formelID, short mandant) {
			// FormelID and Mandant together form the key; both are copied into each position by
			// UpdateConstrainedData.
			FormelID = formelID;
			Mandant = mandant;
		}
		/// <summary>
		/// Creates a new instance of the PpsFormelKopfItem class.
		/// </summary>
		public PpsFormelKopfItem(PpsFormelKopfItem source) {
			// Copies all values including key and Timestamp from the source.
			this.Clone(source);
		}

    #endregion Constructors
    
	#region Properties

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property FormelID.
    /// </summary>
    public string FormelID {
      // The key is a string and read without a null check, unlike the nullable text columns.
      get { return base.GetString(FormelIDFieldID); }
      set { base[FormelIDFieldID] = value; }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property Mandant.
    /// </summary>
    public short Mandant {
      get { return base.GetInt16(MandantFieldID); }
      set { base[MandantFieldID] = value; }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property Bezeichnung.
    /// </summary>
    public string Bezeichnung {
      get { return base.GetNullableString(BezeichnungFieldID); }
      set { base[BezeichnungFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the ##Field-Name|text## Bezeichnung property or default value when it is null.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public string BezeichnungValue {
      get {
        return base.GetString(BezeichnungFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property NKS.
    /// </summary>
    public short NKS {
      // Non-nullable short, with no Value counterpart.
      get { return base.GetInt16(NKSFieldID); }
      set { base[NKSFieldID] = value; }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property Einheit.
    /// </summary>
    public string Einheit {
      get { return base.GetNullableString(EinheitFieldID); }
      set { base[EinheitFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the ##Field-Name|text## Einheit property or default value when it is null.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public string EinheitValue {
      get {
        return base.GetString(EinheitFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property ChangeText.
    /// </summary>
    public string ChangeText {
      // Read as a plain string and has no Value counterpart.
      get { return base.GetString(ChangeTextFieldID); }
      set { base[ChangeTextFieldID] = value; }
    }

    /// <summary>
    /// Gets or sets the value of the ##Field-Name|text## field that represents the property Timestamp.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)] // Excludes the property from design-time windows, let's say DataGridView
    public byte[] Timestamp {
      // Row version bytes used for concurrency; hidden from binding.
      get { return base.GetBytes(TimestampFieldID); }
      set { base[TimestampFieldID] = value; }
    }

    /// <summary>
    /// Gets the related PpsFormelPositionenItems entity.
    /// </summary>
    [TypeContained(typeof(PpsFormelPositionenItem))]
    public PpsFormelPositionenSet RelatedPpsFormelPositionen {
      get {
        // The positions are loaded once and cached in the container under this name; later reads
        // return the cached set, so rows changed in the database since then are not seen.
        PpsFormelPositionenSet related = (PpsFormelPositionenSet)this.Container.GetChild("RelatedPpsFormelPositionen");
        if (related == null) {
          related = GetRelatedPpsFormelPositionen();
          // The parent link lets positions added to the set receive this item's key through
          // UpdateConstrainedData.
          related.Parent = this;
          // Registered after the parent is set so the cached set already carries its parent.
          this.Container.AddChild("RelatedPpsFormelPositionen", related);
        }
        return related;
      }
    }

    #endregion Properties

    #region Public Override Properties

    /// <summary>
    /// Gets the type of the entity.
    /// </summary>
    public override Type EntityType {
      // Lets the base entity and adapter map this type to its table.
      get { return typeof(PpsFormelKopfItem); }
    }

    #endregion // Public Override Properties

    #region Public Static Create methods
    /// <summary>
    /// Creates a new instance of the PpsFormelKopfItem class and populates it with the specified values.
    /// The item is initialized for inserts to the database.
    /// </summary>
    /// <param name="adapter">The IEntityAdapter instance used to fetch the item.</param>
    /// <param name="formelID">Property value.</param>
    /// <param name="mandant">Property value.</param>
    public static PpsFormelKopfItem Create(IEntityAdapter adapter, 
        string formelID, 
        short mandant) {
      // Only the key is set; the other columns stay empty until assigned before an insert.
      PpsFormelKopfItem item = new PpsFormelKopfItem(formelID, mandant);
      // Attached so the later save and GetRelatedPpsFormelPositionen have an adapter.
      item.Adapter = adapter;
      return item;
    }
    #endregion // Public Static Create methods

    #region Public Static Fetch Methods based on primary keys
    /// <overloads>
    /// <summary>
    /// Executes a query that returns a new, filled instance of PpsFormelKopfItem.
    /// </summary>
    /// <remarks>
    /// Executes a query that returns a new, filled instance of PpsFormelKopfItem.
    /// </remarks>
    /// </overloads>
    /// <summary>
    /// Executes a query that returns a new, filled instance of PpsFormelKopfItem.
    /// </summary>
    /// <remarks>
    /// This version of fetch is based only on the primary key fields.
    /// </remarks>
    /// <param name="adapter">The IEntityAdapter instance used to fetch the item.</param>
    /// <param name="formelID">Key field</param>
    /// <param name="mandant">Key field</param>
    public static PpsFormelKopfItem Fetch(IEntityAdapter adapter, string formelID, short mandant) {
      // Defaults to committed reads.
      return Fetch(adapter, formelID, mandant, false);
    }
    
    /// <summary>
    /// Executes a query that returns a new, filled instance of PpsFormelKopfItem.
    /// </summary>
    /// <remarks>
    /// This version of fetch is based only on the primary key fields.
    /// </remarks>
    /// <param name="adapter">The IEntityAdapter instance used to fetch the item.</param>
    /// <param name="formelID">Key field</param>
    /// <param name="mandant">Key field</param>
    /// <param name="uncommittedSnapshot">A boolean that defines if the fetch uncommitted reads (snapshot) or not.
    /// <p>By Default is False => committed reads.</p>
    ///</param>
    public static PpsFormelKopfItem Fetch(IEntityAdapter adapter, string formelID, short mandant, bool uncommittedSnapshot) {
      QueryParameterList parameters = new QueryParameterList();
      parameters.UncommittedSnapshot = uncommittedSnapshot;
      // FormelID and client together form the key, so at most one row matches.
      parameters.AddClauseParameter(FormelIDFieldID, formelID);
      parameters.AddClauseParameter(MandantFieldID, mandant);
      return PpsFormelKopfItem.Fetch(adapter, parameters);
    }
    #endregion // Public Static Fetch Methods

    #region Public Static Fetch Method based on QueryParameterList

    /// <summary>
    /// Executes a query that returns a new, filled instance of PpsFormelKopfItem
    /// using a QueryParameterList.
    /// </summary>
    /// <remarks>
    /// This method performs a custom query on the database using more advanced options given
    /// by the QueryParameterList.
    /// </remarks>
    /// <param name="adapter">The IEntityAdapter instance used to fetch the item.</param>
    /// <param name="parameters">The Renlarex.OfficeLine.Data.QueryParameterList object
    /// specifying the complex where clause, filters or sorting conditions of this query.</param>
    public static PpsFormelKopfItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
      // The adapter decides the result when no row matches.
      return adapter.Fetch<PpsFormelKopfItem>(parameters);
    }

    #endregion // Public Static Fetch Method based on QueryParameterList

    #region Public Static Delete methods

    /// <summary>
    /// This method executes a SQL DELETE that deletes a row of the <i>PPSFormelKopf</i>.
    /// </summary>
    /// <param name="adapter">The IEntityAdapter instance used to delete the PpsFormelKopfItem.</param>
    /// <param name="formelID">Key field</param>
    /// <param name="mandant">Key field</param>
    public static bool Delete (IEntityAdapter adapter, string formelID, short mandant) {
      // A key-only item names the row to delete; no Timestamp is set.
      PpsFormelKopfItem entity = new PpsFormelKopfItem(formelID, mandant);
      // Failure is reported as false; whether positions are removed with the header is not decided
      // here.
      return adapter.TryDelete(entity).IsSucceeded;
    }
    #endregion // Public Static Delete methods
    
	#region Public Methods

    /// <summary>
    /// Fetches the PpsFormelPositionenItems entity of this instance of <see cref="PpsFormelKopfItem"/>.
    /// </summary>
    public PpsFormelPositionenSet GetRelatedPpsFormelPositionen() {
      // A new item has no stored row yet, so no query is run and an empty set is returned.
      if (this.State == EntityDataState.New) {
        // This empty set is what the cached property keeps, so positions saved later are not seen
        // through it until the cache is replaced.
        return new PpsFormelPositionenSet();
      }
      // Uses the item's own adapter with committed reads, filtered by this header's FormelID and
      // client.
      return PpsFormelPositionenSet.Fetch(this.Adapter, FormelID, Mandant, false);
    }
    #endregion // Public Methods

    #region Protected Override Update data method

    /// <summary>
    /// Updates the child entity with the key values from the reference item.
    /// </summary>
    protected override void UpdateConstrainedData(IEntityItem childEntity) {
      // Copies this header's key into a position so the child row refers to its header; other
      // child types are left unchanged.
      if (childEntity is PpsFormelPositionenItem) {
        ((PpsFormelPositionenItem) childEntity).FormelID = FormelID;
        ((PpsFormelPositionenItem) childEntity).Mandant = Mandant;
        return;
      }
    }

    #endregion // Protected Override Update data method

  } // PpsFormelKopfItem
    
  #endregion // Entity Item Classes

}
