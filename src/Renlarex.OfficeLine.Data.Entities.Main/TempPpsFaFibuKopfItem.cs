using System;
using Renlarex.OfficeLine.Data;
using System.Data.Common;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  /// <summary>
  /// Implements a TempPpsFaFibuKopfItem object, a single row from the
  /// TempPpsFaFibuKopf table.
	/// </summary>
  [Serializable()]
  public class TempPpsFaFibuKopfItem
    : EntityItem
  {
        #region Field Identifiers

    /// <summary>
    /// Identifies the BelIDFa value.
    /// </summary>
    public const string BelIDFaFieldID = "BelIDFa";
    /// <summary>
    /// Identifies the ConnID value.
    /// </summary>
    public const string ConnIDFieldID = "ConnID";
    /// <summary>
    /// Identifies the Mandant value.
    /// </summary>
    public const string MandantFieldID = "Mandant";
    /// <summary>
    /// Identifies the ProjektnummerFa value.
    /// </summary>
    public const string ProjektnummerFaFieldID = "ProjektnummerFa";
    /// <summary>
    /// Identifies the Buchungsperiode value.
    /// </summary>
    public const string BuchungsperiodeFieldID = "Buchungsperiode";
    /// <summary>
    /// Identifies the Belegnummer value.
    /// </summary>
    public const string BelegnummerFieldID = "Belegnummer";
    /// <summary>
    /// Identifies the VerursacherIdVk value.
    /// </summary>
    public const string VerursacherIdVkFieldID = "VerursacherIdVk";
    /// <summary>
    /// Identifies the VerursacherPosIdVk value.
    /// </summary>
    public const string VerursacherPosIdVkFieldID = "VerursacherPosIdVk";
    /// <summary>
    /// Identifies the FaKopfMatchcode value.
    /// </summary>
    public const string FaKopfMatchcodeFieldID = "FaKopfMatchcode";
    /// <summary>
    /// Identifies the Timestamp value.
    /// </summary>
    public const string TimestampFieldID = "Timestamp";

    #endregion

    #region Construction

    /// <summary>
    /// Initializes a new instance of the TempPpsFaFibuKopfItem class with default values.
    /// </summary>
	  public TempPpsFaFibuKopfItem()
    {
    }

    /// <summary>
    /// Initializes a new instance of the TempPpsFaFibuKopfItem class using a primary key.
    /// </summary>
	  public TempPpsFaFibuKopfItem(Int32 belIDFa, Int32 connID, Int16 mandant)
    {
      // The key is (BelIDFa, ConnID, Mandant), in that order, which Create, Fetch, Delete and the
      // set's FindItem all follow.
      BelIDFa = belIDFa;
      ConnID = connID;
      Mandant = mandant;
    }

    /// <summary>
    /// Initializes a new instance of the TempPpsFaFibuKopfItem class by copying the data from another
    /// TempPpsFaFibuKopfItem.
    /// </summary>
    /// <param name="source">The TempPpsFaFibuKopfItem to copy.</param>
    public TempPpsFaFibuKopfItem(TempPpsFaFibuKopfItem source)
    {
      // Copies every field including key and Timestamp, so the copy refers to the same row.
      Clone( source );
    }

    #endregion

    #region Private Properties

    #endregion

    #region Public Properties

    /// <summary>
    /// Gets or sets the BelIDFa value.
    /// </summary>
    /// <value>An Int32 containing the BelIDFa value.</value>
	  public Int32 BelIDFa
    {
      // BelIDFa uses a capital D here, unlike BelIdFa in the positions table; the field name
      // strings differ between the two tables.
      get { return GetInt32(BelIDFaFieldID); }
      set { this[BelIDFaFieldID] = value; }
    }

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
    /// Gets or sets the ProjektnummerFa value.
    /// </summary>
    /// <value>A String containing the ProjektnummerFa value.</value>
    public String ProjektnummerFa
    {
      // Unlike most string fields, ProjektnummerFa is read with GetString and has no ...Value
      // twin, so a header treats it as a non-nullable value.
      get { return GetString(ProjektnummerFaFieldID); }
      set { this[ProjektnummerFaFieldID] = value; }
    }

    /// <summary>
    /// Gets or sets the Buchungsperiode value.
    /// </summary>
    /// <value>An Int32 containing the Buchungsperiode value.</value>
    public Int32? Buchungsperiode
    {
      // Nullable so a header without a booking period can be told apart from period 0.
      get { return GetNullableInt32(BuchungsperiodeFieldID); }
      set { this[BuchungsperiodeFieldID] = value; }
    }

    /// <summary>
    /// Gets the Buchungsperiode value.
    /// </summary>
    /// <value>An Int32 containing the Buchungsperiode value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public Int32 BuchungsperiodeValue
    {
      // Non-nullable reading of Buchungsperiode; use Buchungsperiode when a missing value must be
      // told apart.
      get { return GetInt32(BuchungsperiodeFieldID); }
    }

    /// <summary>
    /// Gets or sets the Belegnummer value.
    /// </summary>
    /// <value>An Int32 containing the Belegnummer value.</value>
    public Int32? Belegnummer
    {
      get { return GetNullableInt32(BelegnummerFieldID); }
      set { this[BelegnummerFieldID] = value; }
    }

    /// <summary>
    /// Gets the Belegnummer value.
    /// </summary>
    /// <value>An Int32 containing the Belegnummer value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public Int32 BelegnummerValue
    {
      get { return GetInt32(BelegnummerFieldID); }
    }

    /// <summary>
    /// Gets or sets the VerursacherIdVk value.
    /// </summary>
    /// <value>An Int32 containing the VerursacherIdVk value.</value>
    public Int32? VerursacherIdVk
    {
      get { return GetNullableInt32(VerursacherIdVkFieldID); }
      set { this[VerursacherIdVkFieldID] = value; }
    }

    /// <summary>
    /// Gets the VerursacherIdVk value.
    /// </summary>
    /// <value>An Int32 containing the VerursacherIdVk value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public Int32 VerursacherIdVkValue
    {
      get { return GetInt32(VerursacherIdVkFieldID); }
    }

    /// <summary>
    /// Gets or sets the VerursacherPosIdVk value.
    /// </summary>
    /// <value>An Int32 containing the VerursacherPosIdVk value.</value>
    public Int32? VerursacherPosIdVk
    {
      get { return GetNullableInt32(VerursacherPosIdVkFieldID); }
      set { this[VerursacherPosIdVkFieldID] = value; }
    }

    /// <summary>
    /// Gets the VerursacherPosIdVk value.
    /// </summary>
    /// <value>An Int32 containing the VerursacherPosIdVk value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public Int32 VerursacherPosIdVkValue
    {
      get { return GetInt32(VerursacherPosIdVkFieldID); }
    }

    /// <summary>
    /// Gets or sets the FaKopfMatchcode value.
    /// </summary>
    /// <value>A String containing the FaKopfMatchcode value.</value>
    public String FaKopfMatchcode
    {
      get { return GetNullableString(FaKopfMatchcodeFieldID); }
      set { this[FaKopfMatchcodeFieldID] = value; }
    }

    /// <summary>
    /// Gets the FaKopfMatchcode value.
    /// </summary>
    /// <value>A String containing the FaKopfMatchcode value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public String FaKopfMatchcodeValue
    {
      get { return GetString(FaKopfMatchcodeFieldID); }
    }

    /// <summary>
    /// Gets or sets the Timestamp value.
    /// </summary>
    /// <value>A Byte[] containing the Timestamp value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public Byte[] Timestamp
    {
      // Row-version bytes, hidden from binding and property grids.
      get { return GetBytes(TimestampFieldID); }
      set { this[TimestampFieldID] = value; }
    }

    #endregion

    #region Public Methods

    #region Instance

    #endregion

    #region Static

    /// <summary>
    /// Creates a new TempPpsFaFibuKopfItem object using the specified data.
    /// </summary>
    /// <param name="adapter">The IEntityAdapter used to create the new TempPpsFaFibuKopfItem object.</param>
    /// <param name="belIDFa">The BelIDFa value used to create the new TempPpsFaFibuKopfItem object.</param>
    /// <param name="connID">The ConnID value used to create the new TempPpsFaFibuKopfItem object.</param>
    /// <param name="mandant">The Mandant value used to create the new TempPpsFaFibuKopfItem object.</param>
    /// <returns>A TempPpsFaFibuKopfItem object.</returns>
    public static TempPpsFaFibuKopfItem Create( IEntityAdapter adapter, Int32 belIDFa, Int32 connID, Int16 mandant) 
    {
      // Builds the item in memory with its key and the adapter attached; no row is written here.
      return new TempPpsFaFibuKopfItem(belIDFa, connID, mandant) { Adapter = adapter };
    }

    /// <summary>
    /// Fetches a TempPpsFaFibuKopfItem object with data from the data source.
    /// </summary>
    /// <param name="adapter">The IEntityAdapter used to fetch the TempPpsFaFibuKopfItem object.</param>
    /// <param name="belIDFa">The BelIDFa value used to fetch the object data.</param>
    /// <param name="connID">The ConnID value used to fetch the object data.</param>
    /// <param name="mandant">The Mandant value used to fetch the object data.</param>
    /// <returns>A TempPpsFaFibuKopfItem object.</returns>
    public static TempPpsFaFibuKopfItem Fetch( IEntityAdapter adapter, Int32 belIDFa, Int32 connID, Int16 mandant)
    {
        // Defaults to committed data only.
        return Fetch( adapter, belIDFa, connID, mandant, false );
    }
    /// <summary>
    /// Fetches a TempPpsFaFibuKopfItem object with data from the data source.
    /// </summary>
    /// <param name="adapter">The IEntityAdapter used to fetch the TempPpsFaFibuKopfItem object.</param>
    /// <param name="belIDFa">The BelIDFa value used to fetch the object data.</param>
    /// <param name="connID">The ConnID value used to fetch the object data.</param>
    /// <param name="mandant">The Mandant value used to fetch the object data.</param>
    /// <param name="uncommittedSnapshot">A value indicating whether uncommitted data is to be fetched.</param>
    /// <returns>A TempPpsFaFibuKopfItem object.</returns>
    public static TempPpsFaFibuKopfItem Fetch( IEntityAdapter adapter, Int32 belIDFa, Int32 connID, Int16 mandant, bool uncommittedSnapshot)
    {
      QueryParameterList parameters = new QueryParameterList();
      parameters.UncommittedSnapshot = uncommittedSnapshot;
      // The three key fields narrow the query to one header row.
      parameters.AddClauseParameter( BelIDFaFieldID, belIDFa );
      parameters.AddClauseParameter( ConnIDFieldID, connID );
      parameters.AddClauseParameter( MandantFieldID, mandant );
      return Fetch( adapter, parameters );
    }

    /// <summary>
    /// Fetches a TempPpsFaFibuKopfItem object using the specified query parameters.
    /// </summary>
    /// <param name="adapter">The IEntityAdapter used to fetch the TempPpsFaFibuKopfItem object.</param>
    /// <param name="parameters">A QueryParameterList containing the query parameters.</param>
    /// <returns>A TempPpsFaFibuKopfItem object.</returns>
    public static TempPpsFaFibuKopfItem Fetch( IEntityAdapter adapter, QueryParameterList parameters)
    {
      // The generic argument decides which table the adapter reads.
      return adapter.Fetch< TempPpsFaFibuKopfItem >( parameters );
    }

    /// <summary>
    /// Deletes the TempPpsFaFibuKopfItem object from the data source using the specified parameter.
    /// </summary>
    /// <param name="adapter">The IEntityAdapter used to delete the TempPpsFaFibuKopfItem object.</param>
    /// <param name="belIDFa">A parameter whose value is used to match the BelIDFa field.</param>
    /// <param name="connID">A parameter whose value is used to match the ConnID field.</param>
    /// <param name="mandant">A parameter whose value is used to match the Mandant field.</param>
    /// <returns><b>true</b> if the item is successfully deleted; otherwise, false.</returns>
    /// <remarks>Only the key Fields are considered when locating the row to delete.</remarks>
    public static bool Delete( IEntityAdapter adapter, Int32 belIDFa, Int32 connID, Int16 mandant)
    {
      // A key-only item is enough to locate the row to delete.
      TempPpsFaFibuKopfItem entityItem = new TempPpsFaFibuKopfItem( belIDFa, connID, mandant );
      // Returns false instead of throwing when the delete does not succeed.
      return adapter.TryDelete( entityItem ).IsSucceeded;
    }

    #endregion

    /// <summary>
    /// Gets the type of the current instance.
    /// </summary>
    /// <value>A <see cref="T:System.Type"/>.</value>
    public override Type EntityType
    {
        // Overrides the base so the adapter sees the concrete header type.
        get { return typeof( TempPpsFaFibuKopfItem ); }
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
