using System;
using Renlarex.OfficeLine.Data;
using System.Data.Common;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  /// <summary>
  /// Implements a TempPpsFaKostenItem object, a single row from the
  /// TempPpsFaKosten table.
	/// </summary>
  [Serializable()]
  public class TempPpsFaKostenItem
    : EntityItem
  {
        #region Field Identifiers

    /// <summary>
    /// Identifies the ConnID value.
    /// </summary>
    public const string ConnIDFieldID = "ConnID";
    /// <summary>
    /// Identifies the Mandant value.
    /// </summary>
    public const string MandantFieldID = "Mandant";
    /// <summary>
    /// Identifies the Typ value.
    /// </summary>
    public const string TypFieldID = "Typ";
    /// <summary>
    /// Identifies the ID value.
    /// </summary>
    public const string IDFieldID = "ID";
    /// <summary>
    /// Identifies the BelID value.
    /// </summary>
    public const string BelIDFieldID = "BelID";
    /// <summary>
    /// Identifies the Arbeitsgang value.
    /// </summary>
    public const string ArbeitsgangFieldID = "Arbeitsgang";
    /// <summary>
    /// Identifies the Name value.
    /// </summary>
    public const string NameFieldID = "Name";
    /// <summary>
    /// Identifies the MengeSum value.
    /// </summary>
    public const string MengeSumFieldID = "MengeSum";
    /// <summary>
    /// Identifies the IstZeitStunden value.
    /// </summary>
    public const string IstZeitStundenFieldID = "IstZeitStunden";
    /// <summary>
    /// Identifies the Vorgabezeit value.
    /// </summary>
    public const string VorgabezeitFieldID = "Vorgabezeit";
    /// <summary>
    /// Identifies the Kosten value.
    /// </summary>
    public const string KostenFieldID = "Kosten";
    /// <summary>
    /// Identifies the Wkz value.
    /// </summary>
    public const string WkzFieldID = "Wkz";
    /// <summary>
    /// Identifies the Timestamp value.
    /// </summary>
    public const string TimestampFieldID = "Timestamp";

    #endregion

    #region Construction

    /// <summary>
    /// Initializes a new instance of the TempPpsFaKostenItem class with default values.
    /// </summary>
	  public TempPpsFaKostenItem()
    {
    }

    /// <summary>
    /// Initializes a new instance of the TempPpsFaKostenItem class using a primary key.
    /// </summary>
	  public TempPpsFaKostenItem(Int32 connID, Int16 mandant, String typ, Int32 iD)
    {
      // The key is (ConnID, Mandant, Typ, ID); its order differs from the positions and header
      // tables, where Mandant comes last.
      ConnID = connID;
      Mandant = mandant;
      // Typ is part of the key and is read with GetString, so a row is expected to always carry
      // it.
      Typ = typ;
      ID = iD;
    }

    /// <summary>
    /// Initializes a new instance of the TempPpsFaKostenItem class by copying the data from another
    /// TempPpsFaKostenItem.
    /// </summary>
    /// <param name="source">The TempPpsFaKostenItem to copy.</param>
    public TempPpsFaKostenItem(TempPpsFaKostenItem source)
    {
      // Copies every field including key and Timestamp.
      Clone( source );
    }

    #endregion

    #region Private Properties

    #endregion

    #region Public Properties

    /// <summary>
    /// Gets or sets the ConnID value.
    /// </summary>
    /// <value>An Int32 containing the ConnID value.</value>
	  public Int32 ConnID
    {
      get { return GetInt32(ConnIDFieldID); }
      set { this[ConnIDFieldID] = value; }
    }

    /// <summary>
    /// Gets or sets the Mandant value.
    /// </summary>
    /// <value>An Int16 containing the Mandant value.</value>
	  public Int16 Mandant
    {
      get { return GetInt16(MandantFieldID); }
      set { this[MandantFieldID] = value; }
    }

    /// <summary>
    /// Gets or sets the Typ value.
    /// </summary>
    /// <value>A String containing the Typ value.</value>
	  public String Typ
    {
      // Key field read through the non-nullable GetString; it has no nullable twin.
      get { return GetString(TypFieldID); }
      set { this[TypFieldID] = value; }
    }

    /// <summary>
    /// Gets or sets the ID value.
    /// </summary>
    /// <value>An Int32 containing the ID value.</value>
	  public Int32 ID
    {
      get { return GetInt32(IDFieldID); }
      set { this[IDFieldID] = value; }
    }

    /// <summary>
    /// Gets or sets the BelID value.
    /// </summary>
    /// <value>An Int32 containing the BelID value.</value>
    public Int32? BelID
    {
      // BelID is nullable; BelIDValue reads the same field as a plain Int32.
      get { return GetNullableInt32(BelIDFieldID); }
      set { this[BelIDFieldID] = value; }
    }

    /// <summary>
    /// Gets the BelID value.
    /// </summary>
    /// <value>An Int32 containing the BelID value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public Int32 BelIDValue
    {
      get { return GetInt32(BelIDFieldID); }
    }

    /// <summary>
    /// Gets or sets the Arbeitsgang value.
    /// </summary>
    /// <value>A String containing the Arbeitsgang value.</value>
    public String Arbeitsgang
    {
      get { return GetNullableString(ArbeitsgangFieldID); }
      set { this[ArbeitsgangFieldID] = value; }
    }

    /// <summary>
    /// Gets the Arbeitsgang value.
    /// </summary>
    /// <value>A String containing the Arbeitsgang value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public String ArbeitsgangValue
    {
      get { return GetString(ArbeitsgangFieldID); }
    }

    /// <summary>
    /// Gets or sets the Name value.
    /// </summary>
    /// <value>A String containing the Name value.</value>
    public String Name
    {
      get { return GetNullableString(NameFieldID); }
      set { this[NameFieldID] = value; }
    }

    /// <summary>
    /// Gets the Name value.
    /// </summary>
    /// <value>A String containing the Name value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public String NameValue
    {
      get { return GetString(NameFieldID); }
    }

    /// <summary>
    /// Gets or sets the MengeSum value.
    /// </summary>
    /// <value>A Decimal containing the MengeSum value.</value>
    public Decimal? MengeSum
    {
      // MengeSum, IstZeitStunden, Vorgabezeit and Kosten are Decimal so totals, hours and amounts
      // avoid binary floating-point rounding.
      get { return GetNullableDecimal(MengeSumFieldID); }
      set { this[MengeSumFieldID] = value; }
    }

    /// <summary>
    /// Gets the MengeSum value.
    /// </summary>
    /// <value>A Decimal containing the MengeSum value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public Decimal MengeSumValue
    {
      get { return GetDecimal(MengeSumFieldID); }
    }

    /// <summary>
    /// Gets or sets the IstZeitStunden value.
    /// </summary>
    /// <value>A Decimal containing the IstZeitStunden value.</value>
    public Decimal? IstZeitStunden
    {
      get { return GetNullableDecimal(IstZeitStundenFieldID); }
      set { this[IstZeitStundenFieldID] = value; }
    }

    /// <summary>
    /// Gets the IstZeitStunden value.
    /// </summary>
    /// <value>A Decimal containing the IstZeitStunden value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public Decimal IstZeitStundenValue
    {
      get { return GetDecimal(IstZeitStundenFieldID); }
    }

    /// <summary>
    /// Gets or sets the Vorgabezeit value.
    /// </summary>
    /// <value>A Decimal containing the Vorgabezeit value.</value>
    public Decimal? Vorgabezeit
    {
      get { return GetNullableDecimal(VorgabezeitFieldID); }
      set { this[VorgabezeitFieldID] = value; }
    }

    /// <summary>
    /// Gets the Vorgabezeit value.
    /// </summary>
    /// <value>A Decimal containing the Vorgabezeit value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public Decimal VorgabezeitValue
    {
      get { return GetDecimal(VorgabezeitFieldID); }
    }

    /// <summary>
    /// Gets or sets the Kosten value.
    /// </summary>
    /// <value>A Decimal containing the Kosten value.</value>
    public Decimal? Kosten
    {
      // Nullable so a missing cost can be told apart from a cost of zero; KostenValue reads it as
      // a plain Decimal.
      get { return GetNullableDecimal(KostenFieldID); }
      set { this[KostenFieldID] = value; }
    }

    /// <summary>
    /// Gets the Kosten value.
    /// </summary>
    /// <value>A Decimal containing the Kosten value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public Decimal KostenValue
    {
      get { return GetDecimal(KostenFieldID); }
    }

    /// <summary>
    /// Gets or sets the Wkz value.
    /// </summary>
    /// <value>A String containing the Wkz value.</value>
    public String Wkz
    {
      get { return GetNullableString(WkzFieldID); }
      set { this[WkzFieldID] = value; }
    }

    /// <summary>
    /// Gets the Wkz value.
    /// </summary>
    /// <value>A String containing the Wkz value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public String WkzValue
    {
      get { return GetString(WkzFieldID); }
    }

    /// <summary>
    /// Gets or sets the Timestamp value.
    /// </summary>
    /// <value>A Byte[] containing the Timestamp value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public Byte[] Timestamp
    {
      // Row-version bytes, hidden from binding.
      get { return GetBytes(TimestampFieldID); }
      set { this[TimestampFieldID] = value; }
    }

    #endregion

    #region Public Methods

    #region Instance

    #endregion

    #region Static

    /// <summary>
    /// Creates a new TempPpsFaKostenItem object using the specified data.
    /// </summary>
    /// <param name="adapter">The IEntityAdapter used to create the new TempPpsFaKostenItem object.</param>
    /// <param name="connID">The ConnID value used to create the new TempPpsFaKostenItem object.</param>
    /// <param name="mandant">The Mandant value used to create the new TempPpsFaKostenItem object.</param>
    /// <param name="typ">The Typ value used to create the new TempPpsFaKostenItem object.</param>
    /// <param name="iD">The ID value used to create the new TempPpsFaKostenItem object.</param>
    /// <returns>A TempPpsFaKostenItem object.</returns>
    public static TempPpsFaKostenItem Create( IEntityAdapter adapter, Int32 connID, Int16 mandant, String typ, Int32 iD) 
    {
      // Builds the item in memory with its four-part key and adapter; no row is written here.
      return new TempPpsFaKostenItem(connID, mandant, typ, iD) { Adapter = adapter };
    }

    /// <summary>
    /// Fetches a TempPpsFaKostenItem object with data from the data source.
    /// </summary>
    /// <param name="adapter">The IEntityAdapter used to fetch the TempPpsFaKostenItem object.</param>
    /// <param name="connID">The ConnID value used to fetch the object data.</param>
    /// <param name="mandant">The Mandant value used to fetch the object data.</param>
    /// <param name="typ">The Typ value used to fetch the object data.</param>
    /// <param name="iD">The ID value used to fetch the object data.</param>
    /// <returns>A TempPpsFaKostenItem object.</returns>
    public static TempPpsFaKostenItem Fetch( IEntityAdapter adapter, Int32 connID, Int16 mandant, String typ, Int32 iD)
    {
        // Defaults to committed data only.
        return Fetch( adapter, connID, mandant, typ, iD, false );
    }
    /// <summary>
    /// Fetches a TempPpsFaKostenItem object with data from the data source.
    /// </summary>
    /// <param name="adapter">The IEntityAdapter used to fetch the TempPpsFaKostenItem object.</param>
    /// <param name="connID">The ConnID value used to fetch the object data.</param>
    /// <param name="mandant">The Mandant value used to fetch the object data.</param>
    /// <param name="typ">The Typ value used to fetch the object data.</param>
    /// <param name="iD">The ID value used to fetch the object data.</param>
    /// <param name="uncommittedSnapshot">A value indicating whether uncommitted data is to be fetched.</param>
    /// <returns>A TempPpsFaKostenItem object.</returns>
    public static TempPpsFaKostenItem Fetch( IEntityAdapter adapter, Int32 connID, Int16 mandant, String typ, Int32 iD, bool uncommittedSnapshot)
    {
      QueryParameterList parameters = new QueryParameterList();
      parameters.UncommittedSnapshot = uncommittedSnapshot;
      parameters.AddClauseParameter( ConnIDFieldID, connID );
      parameters.AddClauseParameter( MandantFieldID, mandant );
      // The string Typ is a clause parameter like the numeric keys, so an exact Typ value is
      // needed to find the row.
      parameters.AddClauseParameter( TypFieldID, typ );
      parameters.AddClauseParameter( IDFieldID, iD );
      return Fetch( adapter, parameters );
    }

    /// <summary>
    /// Fetches a TempPpsFaKostenItem object using the specified query parameters.
    /// </summary>
    /// <param name="adapter">The IEntityAdapter used to fetch the TempPpsFaKostenItem object.</param>
    /// <param name="parameters">A QueryParameterList containing the query parameters.</param>
    /// <returns>A TempPpsFaKostenItem object.</returns>
    public static TempPpsFaKostenItem Fetch( IEntityAdapter adapter, QueryParameterList parameters)
    {
      // The generic argument decides which table the adapter reads.
      return adapter.Fetch< TempPpsFaKostenItem >( parameters );
    }

    /// <summary>
    /// Deletes the TempPpsFaKostenItem object from the data source using the specified parameter.
    /// </summary>
    /// <param name="adapter">The IEntityAdapter used to delete the TempPpsFaKostenItem object.</param>
    /// <param name="connID">A parameter whose value is used to match the ConnID field.</param>
    /// <param name="mandant">A parameter whose value is used to match the Mandant field.</param>
    /// <param name="typ">A parameter whose value is used to match the Typ field.</param>
    /// <param name="iD">A parameter whose value is used to match the ID field.</param>
    /// <returns><b>true</b> if the item is successfully deleted; otherwise, false.</returns>
    /// <remarks>Only the key Fields are considered when locating the row to delete.</remarks>
    public static bool Delete( IEntityAdapter adapter, Int32 connID, Int16 mandant, String typ, Int32 iD)
    {
      // A key-only item is enough to locate the row; all four key parts must be correct or no row
      // is deleted.
      TempPpsFaKostenItem entityItem = new TempPpsFaKostenItem( connID, mandant, typ, iD );
      // Returns false rather than throwing when the delete does not succeed.
      return adapter.TryDelete( entityItem ).IsSucceeded;
    }

    #endregion

    /// <summary>
    /// Gets the type of the current instance.
    /// </summary>
    /// <value>A <see cref="T:System.Type"/>.</value>
    public override Type EntityType
    {
        // Overrides the base so the adapter sees the concrete cost item type.
        get { return typeof( TempPpsFaKostenItem ); }
    }
    #endregion

    #region Constraints

    #endregion
    
    #region Child Updating

    /// <summary>
    /// Updates data references to constrained fields.
    /// </summary>
    /// <param name="childEntity">The child entity to be updated.</param>
    protected override void UpdateConstrainedData(IEntityItem childEntity)
    {
    }

    #endregion
    
	}
}
