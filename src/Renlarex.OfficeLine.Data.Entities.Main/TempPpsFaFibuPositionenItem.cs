using System;
using Renlarex.OfficeLine.Data;
using System.Data.Common;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  /// <summary>
  /// Implements a TempPpsFaFibuPositionenItem object, a single row from the
  /// TempPpsFaFibuPositionen table.
	/// </summary>
  [Serializable()]
  public class TempPpsFaFibuPositionenItem
    : EntityItem
  {
        #region Field Identifiers

    /// <summary>
    /// Identifies the ConnID value.
    /// </summary>
    public const string ConnIDFieldID = "ConnID";
    /// <summary>
    /// Identifies the RueckmeldungID value.
    /// </summary>
    public const string RueckmeldungIDFieldID = "RueckmeldungID";
    /// <summary>
    /// Identifies the Mandant value.
    /// </summary>
    public const string MandantFieldID = "Mandant";
    /// <summary>
    /// Identifies the ProjektnummerFa value.
    /// </summary>
    public const string ProjektnummerFaFieldID = "ProjektnummerFa";
    /// <summary>
    /// Identifies the BelIdFa value.
    /// </summary>
    public const string BelIdFaFieldID = "BelIdFa";
    /// <summary>
    /// Identifies the BelPosIdFa value.
    /// </summary>
    public const string BelPosIdFaFieldID = "BelPosIdFa";
    /// <summary>
    /// Identifies the Verursachertyp value.
    /// </summary>
    public const string VerursachertypFieldID = "Verursachertyp";
    /// <summary>
    /// Identifies the Ressourcetyp value.
    /// </summary>
    public const string RessourcetypFieldID = "Ressourcetyp";
    /// <summary>
    /// Identifies the RessourcenNummer value.
    /// </summary>
    public const string RessourcenNummerFieldID = "RessourcenNummer";
    /// <summary>
    /// Identifies the FaPosMatchcode value.
    /// </summary>
    public const string FaPosMatchcodeFieldID = "FaPosMatchcode";
    /// <summary>
    /// Identifies the RueckmeldungTyp value.
    /// </summary>
    public const string RueckmeldungTypFieldID = "RueckmeldungTyp";
    /// <summary>
    /// Identifies the Menge value.
    /// </summary>
    public const string MengeFieldID = "Menge";
    /// <summary>
    /// Identifies the Belegnummer value.
    /// </summary>
    public const string BelegnummerFieldID = "Belegnummer";
    /// <summary>
    /// Identifies the Belegdatum value.
    /// </summary>
    public const string BelegdatumFieldID = "Belegdatum";
    /// <summary>
    /// Identifies the VerursacherIdVk value.
    /// </summary>
    public const string VerursacherIdVkFieldID = "VerursacherIdVk";
    /// <summary>
    /// Identifies the VerursacherPosIdVk value.
    /// </summary>
    public const string VerursacherPosIdVkFieldID = "VerursacherPosIdVk";
    /// <summary>
    /// Identifies the SummeLohn value.
    /// </summary>
    public const string SummeLohnFieldID = "SummeLohn";
    /// <summary>
    /// Identifies the SummeMaterial value.
    /// </summary>
    public const string SummeMaterialFieldID = "SummeMaterial";
    /// <summary>
    /// Identifies the Belegkennzeichen value.
    /// </summary>
    public const string BelegkennzeichenFieldID = "Belegkennzeichen";
    /// <summary>
    /// Identifies the PosKst value.
    /// </summary>
    public const string PosKstFieldID = "PosKst";
    /// <summary>
    /// Identifies the PosKtr value.
    /// </summary>
    public const string PosKtrFieldID = "PosKtr";
    /// <summary>
    /// Identifies the PosKstBezeichnung value.
    /// </summary>
    public const string PosKstBezeichnungFieldID = "PosKstBezeichnung";
    /// <summary>
    /// Identifies the PosKtrBezeichnung value.
    /// </summary>
    public const string PosKtrBezeichnungFieldID = "PosKtrBezeichnung";
    /// <summary>
    /// Identifies the Bearbeiter value.
    /// </summary>
    public const string BearbeiterFieldID = "Bearbeiter";
    /// <summary>
    /// Identifies the Wkz value.
    /// </summary>
    public const string WkzFieldID = "Wkz";
    /// <summary>
    /// Identifies the IstStorno value.
    /// </summary>
    public const string IstStornoFieldID = "IstStorno";
    /// <summary>
    /// Identifies the Timestamp value.
    /// </summary>
    public const string TimestampFieldID = "Timestamp";

    #endregion

    #region Construction

    /// <summary>
    /// Initializes a new instance of the TempPpsFaFibuPositionenItem class with default values.
    /// </summary>
	  public TempPpsFaFibuPositionenItem()
    {
    }

    /// <summary>
    /// Initializes a new instance of the TempPpsFaFibuPositionenItem class using a primary key.
    /// </summary>
	  public TempPpsFaFibuPositionenItem(Int32 connID, Int32 rueckmeldungID, Int16 mandant)
    {
      // These three assignments form the composite key (ConnID, RueckmeldungID, Mandant) that
      // Fetch, Delete and FindItem all rely on.
      ConnID = connID;
      RueckmeldungID = rueckmeldungID;
      Mandant = mandant;
    }

    /// <summary>
    /// Initializes a new instance of the TempPpsFaFibuPositionenItem class by copying the data from another
    /// TempPpsFaFibuPositionenItem.
    /// </summary>
    /// <param name="source">The TempPpsFaFibuPositionenItem to copy.</param>
    public TempPpsFaFibuPositionenItem(TempPpsFaFibuPositionenItem source)
    {
      // Copies all field values from the source, including the key and Timestamp, so the copy
      // addresses the same row.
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
      // Non-nullable key field read with GetInt32, unlike the nullable data fields below.
      get { return GetInt32(ConnIDFieldID); }
      set { this[ConnIDFieldID] = value; }
    }

    /// <summary>
    /// Gets or sets the RueckmeldungID value.
    /// </summary>
    /// <value>An Int32 containing the RueckmeldungID value.</value>
	  public Int32 RueckmeldungID
    {
      get { return GetInt32(RueckmeldungIDFieldID); }
      set { this[RueckmeldungIDFieldID] = value; }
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
      // Nullable getter for binding; the paired ...Value property reads the same field through
      // GetString instead.
      get { return GetNullableString(ProjektnummerFaFieldID); }
      set { this[ProjektnummerFaFieldID] = value; }
    }

    /// <summary>
    /// Gets the ProjektnummerFa value.
    /// </summary>
    /// <value>A String containing the ProjektnummerFa value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public String ProjektnummerFaValue
    {
      // This and the other ...Value properties read the same field as their nullable twin but
      // through the non-nullable getter, and are hidden from data binding and property grids.
      get { return GetString(ProjektnummerFaFieldID); }
    }

    /// <summary>
    /// Gets or sets the BelIdFa value.
    /// </summary>
    /// <value>An Int32 containing the BelIdFa value.</value>
    public Int32? BelIdFa
    {
      // BelIdFa here is spelled with a lower-case d, unlike BelIDFa in TempPpsFaFibuKopfItem;
      // predicates and clause parameters must use each table's own spelling.
      get { return GetNullableInt32(BelIdFaFieldID); }
      set { this[BelIdFaFieldID] = value; }
    }

    /// <summary>
    /// Gets the BelIdFa value.
    /// </summary>
    /// <value>An Int32 containing the BelIdFa value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public Int32 BelIdFaValue
    {
      // Non-nullable reading of BelIdFa; use BelIdFa when a missing value must be told apart.
      get { return GetInt32(BelIdFaFieldID); }
    }

    /// <summary>
    /// Gets or sets the BelPosIdFa value.
    /// </summary>
    /// <value>An Int32 containing the BelPosIdFa value.</value>
    public Int32? BelPosIdFa
    {
      get { return GetNullableInt32(BelPosIdFaFieldID); }
      set { this[BelPosIdFaFieldID] = value; }
    }

    /// <summary>
    /// Gets the BelPosIdFa value.
    /// </summary>
    /// <value>An Int32 containing the BelPosIdFa value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public Int32 BelPosIdFaValue
    {
      get { return GetInt32(BelPosIdFaFieldID); }
    }

    /// <summary>
    /// Gets or sets the Verursachertyp value.
    /// </summary>
    /// <value>A String containing the Verursachertyp value.</value>
    public String Verursachertyp
    {
      get { return GetNullableString(VerursachertypFieldID); }
      set { this[VerursachertypFieldID] = value; }
    }

    /// <summary>
    /// Gets the Verursachertyp value.
    /// </summary>
    /// <value>A String containing the Verursachertyp value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public String VerursachertypValue
    {
      get { return GetString(VerursachertypFieldID); }
    }

    /// <summary>
    /// Gets or sets the Ressourcetyp value.
    /// </summary>
    /// <value>A String containing the Ressourcetyp value.</value>
    public String Ressourcetyp
    {
      get { return GetNullableString(RessourcetypFieldID); }
      set { this[RessourcetypFieldID] = value; }
    }

    /// <summary>
    /// Gets the Ressourcetyp value.
    /// </summary>
    /// <value>A String containing the Ressourcetyp value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public String RessourcetypValue
    {
      get { return GetString(RessourcetypFieldID); }
    }

    /// <summary>
    /// Gets or sets the RessourcenNummer value.
    /// </summary>
    /// <value>A String containing the RessourcenNummer value.</value>
    public String RessourcenNummer
    {
      get { return GetNullableString(RessourcenNummerFieldID); }
      set { this[RessourcenNummerFieldID] = value; }
    }

    /// <summary>
    /// Gets the RessourcenNummer value.
    /// </summary>
    /// <value>A String containing the RessourcenNummer value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public String RessourcenNummerValue
    {
      get { return GetString(RessourcenNummerFieldID); }
    }

    /// <summary>
    /// Gets or sets the FaPosMatchcode value.
    /// </summary>
    /// <value>A String containing the FaPosMatchcode value.</value>
    public String FaPosMatchcode
    {
      get { return GetNullableString(FaPosMatchcodeFieldID); }
      set { this[FaPosMatchcodeFieldID] = value; }
    }

    /// <summary>
    /// Gets the FaPosMatchcode value.
    /// </summary>
    /// <value>A String containing the FaPosMatchcode value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public String FaPosMatchcodeValue
    {
      get { return GetString(FaPosMatchcodeFieldID); }
    }

    /// <summary>
    /// Gets or sets the RueckmeldungTyp value.
    /// </summary>
    /// <value>An Int16 containing the RueckmeldungTyp value.</value>
    public Int16? RueckmeldungTyp
    {
      // Stored as a nullable Int16; RueckmeldungTypValue reads the same field as a plain Int16.
      get { return GetNullableInt16(RueckmeldungTypFieldID); }
      set { this[RueckmeldungTypFieldID] = value; }
    }

    /// <summary>
    /// Gets the RueckmeldungTyp value.
    /// </summary>
    /// <value>An Int16 containing the RueckmeldungTyp value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public Int16 RueckmeldungTypValue
    {
      get { return GetInt16(RueckmeldungTypFieldID); }
    }

    /// <summary>
    /// Gets or sets the Menge value.
    /// </summary>
    /// <value>A Decimal containing the Menge value.</value>
    public Decimal? Menge
    {
      // Menge, SummeLohn and SummeMaterial are kept as Decimal so quantities and amounts are not
      // subject to binary floating-point rounding.
      get { return GetNullableDecimal(MengeFieldID); }
      set { this[MengeFieldID] = value; }
    }

    /// <summary>
    /// Gets the Menge value.
    /// </summary>
    /// <value>A Decimal containing the Menge value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public Decimal MengeValue
    {
      get { return GetDecimal(MengeFieldID); }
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
    /// Gets or sets the Belegdatum value.
    /// </summary>
    /// <value>A DateTime containing the Belegdatum value.</value>
    public DateTime? Belegdatum
    {
      get { return GetNullableDateTime(BelegdatumFieldID); }
      set { this[BelegdatumFieldID] = value; }
    }

    /// <summary>
    /// Gets the Belegdatum value.
    /// </summary>
    /// <value>A DateTime containing the Belegdatum value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public DateTime BelegdatumValue
    {
      get { return GetDateTime(BelegdatumFieldID); }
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
    /// Gets or sets the SummeLohn value.
    /// </summary>
    /// <value>A Decimal containing the SummeLohn value.</value>
    public Decimal? SummeLohn
    {
      get { return GetNullableDecimal(SummeLohnFieldID); }
      set { this[SummeLohnFieldID] = value; }
    }

    /// <summary>
    /// Gets the SummeLohn value.
    /// </summary>
    /// <value>A Decimal containing the SummeLohn value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public Decimal SummeLohnValue
    {
      get { return GetDecimal(SummeLohnFieldID); }
    }

    /// <summary>
    /// Gets or sets the SummeMaterial value.
    /// </summary>
    /// <value>A Decimal containing the SummeMaterial value.</value>
    public Decimal? SummeMaterial
    {
      get { return GetNullableDecimal(SummeMaterialFieldID); }
      set { this[SummeMaterialFieldID] = value; }
    }

    /// <summary>
    /// Gets the SummeMaterial value.
    /// </summary>
    /// <value>A Decimal containing the SummeMaterial value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public Decimal SummeMaterialValue
    {
      get { return GetDecimal(SummeMaterialFieldID); }
    }

    /// <summary>
    /// Gets or sets the Belegkennzeichen value.
    /// </summary>
    /// <value>A String containing the Belegkennzeichen value.</value>
    public String Belegkennzeichen
    {
      get { return GetNullableString(BelegkennzeichenFieldID); }
      set { this[BelegkennzeichenFieldID] = value; }
    }

    /// <summary>
    /// Gets the Belegkennzeichen value.
    /// </summary>
    /// <value>A String containing the Belegkennzeichen value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public String BelegkennzeichenValue
    {
      get { return GetString(BelegkennzeichenFieldID); }
    }

    /// <summary>
    /// Gets or sets the PosKst value.
    /// </summary>
    /// <value>A String containing the PosKst value.</value>
    public String PosKst
    {
      get { return GetNullableString(PosKstFieldID); }
      set { this[PosKstFieldID] = value; }
    }

    /// <summary>
    /// Gets the PosKst value.
    /// </summary>
    /// <value>A String containing the PosKst value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public String PosKstValue
    {
      get { return GetString(PosKstFieldID); }
    }

    /// <summary>
    /// Gets or sets the PosKtr value.
    /// </summary>
    /// <value>A String containing the PosKtr value.</value>
    public String PosKtr
    {
      get { return GetNullableString(PosKtrFieldID); }
      set { this[PosKtrFieldID] = value; }
    }

    /// <summary>
    /// Gets the PosKtr value.
    /// </summary>
    /// <value>A String containing the PosKtr value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public String PosKtrValue
    {
      get { return GetString(PosKtrFieldID); }
    }

    /// <summary>
    /// Gets or sets the PosKstBezeichnung value.
    /// </summary>
    /// <value>A String containing the PosKstBezeichnung value.</value>
    public String PosKstBezeichnung
    {
      get { return GetNullableString(PosKstBezeichnungFieldID); }
      set { this[PosKstBezeichnungFieldID] = value; }
    }

    /// <summary>
    /// Gets the PosKstBezeichnung value.
    /// </summary>
    /// <value>A String containing the PosKstBezeichnung value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public String PosKstBezeichnungValue
    {
      get { return GetString(PosKstBezeichnungFieldID); }
    }

    /// <summary>
    /// Gets or sets the PosKtrBezeichnung value.
    /// </summary>
    /// <value>A String containing the PosKtrBezeichnung value.</value>
    public String PosKtrBezeichnung
    {
      get { return GetNullableString(PosKtrBezeichnungFieldID); }
      set { this[PosKtrBezeichnungFieldID] = value; }
    }

    /// <summary>
    /// Gets the PosKtrBezeichnung value.
    /// </summary>
    /// <value>A String containing the PosKtrBezeichnung value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public String PosKtrBezeichnungValue
    {
      get { return GetString(PosKtrBezeichnungFieldID); }
    }

    /// <summary>
    /// Gets or sets the Bearbeiter value.
    /// </summary>
    /// <value>A String containing the Bearbeiter value.</value>
    public String Bearbeiter
    {
      get { return GetNullableString(BearbeiterFieldID); }
      set { this[BearbeiterFieldID] = value; }
    }

    /// <summary>
    /// Gets the Bearbeiter value.
    /// </summary>
    /// <value>A String containing the Bearbeiter value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public String BearbeiterValue
    {
      get { return GetString(BearbeiterFieldID); }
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
    /// Gets or sets the IstStorno value.
    /// </summary>
    /// <value>A Boolean representing the IstStorno value.</value>
	  public Boolean IstStorno
    {
      // Any non-zero stored value reads as true, so both -1 written here and a 1 written elsewhere
      // count as cancelled; only 0 reads as false.
      get { return Convert.ToBoolean(GetInt16(IstStornoFieldID)); }
      set
	    {
        // A cancelled flag is written as -1 rather than 1; the getter accepts either, but other
        // readers of the column may compare to -1.
        if (value) {
          // The cast to short keeps the stored value as Int16 so it matches the GetInt16 read in
          // the getter.
          this[IstStornoFieldID] = (short)-1;
        } else {
          // Writing an explicit 0 rather than null keeps the getter's GetInt16 read on a stored
          // number.
          this[IstStornoFieldID] = (short)0;
        }
      }
    }

    /// <summary>
    /// Gets or sets the Timestamp value.
    /// </summary>
    /// <value>A Byte[] containing the Timestamp value.</value>
    [HiddenForDataBinding()]
    [System.ComponentModel.Browsable( false )]
    public Byte[] Timestamp
    {
      // Row-version bytes, hidden from binding; carried along by Clone so a copy keeps the same
      // version.
      get { return GetBytes(TimestampFieldID); }
      set { this[TimestampFieldID] = value; }
    }

    #endregion

    #region Public Methods

    #region Instance

    #endregion

    #region Static

    /// <summary>
    /// Creates a new TempPpsFaFibuPositionenItem object using the specified data.
    /// </summary>
    /// <param name="adapter">The IEntityAdapter used to create the new TempPpsFaFibuPositionenItem object.</param>
    /// <param name="connID">The ConnID value used to create the new TempPpsFaFibuPositionenItem object.</param>
    /// <param name="rueckmeldungID">The RueckmeldungID value used to create the new TempPpsFaFibuPositionenItem object.</param>
    /// <param name="mandant">The Mandant value used to create the new TempPpsFaFibuPositionenItem object.</param>
    /// <returns>A TempPpsFaFibuPositionenItem object.</returns>
    public static TempPpsFaFibuPositionenItem Create( IEntityAdapter adapter, Int32 connID, Int32 rueckmeldungID, Int16 mandant) 
    {
      // The item is only built in memory with its key set and the adapter attached; nothing is
      // written to the data source here.
      return new TempPpsFaFibuPositionenItem(connID, rueckmeldungID, mandant) { Adapter = adapter };
    }

    /// <summary>
    /// Fetches a TempPpsFaFibuPositionenItem object with data from the data source.
    /// </summary>
    /// <param name="adapter">The IEntityAdapter used to fetch the TempPpsFaFibuPositionenItem object.</param>
    /// <param name="connID">The ConnID value used to fetch the object data.</param>
    /// <param name="rueckmeldungID">The RueckmeldungID value used to fetch the object data.</param>
    /// <param name="mandant">The Mandant value used to fetch the object data.</param>
    /// <returns>A TempPpsFaFibuPositionenItem object.</returns>
    public static TempPpsFaFibuPositionenItem Fetch( IEntityAdapter adapter, Int32 connID, Int32 rueckmeldungID, Int16 mandant)
    {
        // Defaults to committed data only.
        return Fetch( adapter, connID, rueckmeldungID, mandant, false );
    }
    /// <summary>
    /// Fetches a TempPpsFaFibuPositionenItem object with data from the data source.
    /// </summary>
    /// <param name="adapter">The IEntityAdapter used to fetch the TempPpsFaFibuPositionenItem object.</param>
    /// <param name="connID">The ConnID value used to fetch the object data.</param>
    /// <param name="rueckmeldungID">The RueckmeldungID value used to fetch the object data.</param>
    /// <param name="mandant">The Mandant value used to fetch the object data.</param>
    /// <param name="uncommittedSnapshot">A value indicating whether uncommitted data is to be fetched.</param>
    /// <returns>A TempPpsFaFibuPositionenItem object.</returns>
    public static TempPpsFaFibuPositionenItem Fetch( IEntityAdapter adapter, Int32 connID, Int32 rueckmeldungID, Int16 mandant, bool uncommittedSnapshot)
    {
      // All three key fields are added, so the query targets exactly one row of
      // TempPpsFaFibuPositionen.
      QueryParameterList parameters = new QueryParameterList();
      parameters.UncommittedSnapshot = uncommittedSnapshot;
      parameters.AddClauseParameter( ConnIDFieldID, connID );
      parameters.AddClauseParameter( RueckmeldungIDFieldID, rueckmeldungID );
      parameters.AddClauseParameter( MandantFieldID, mandant );
      // Result when no row matches depends on the adapter's Fetch.
      return Fetch( adapter, parameters );
    }

    /// <summary>
    /// Fetches a TempPpsFaFibuPositionenItem object using the specified query parameters.
    /// </summary>
    /// <param name="adapter">The IEntityAdapter used to fetch the TempPpsFaFibuPositionenItem object.</param>
    /// <param name="parameters">A QueryParameterList containing the query parameters.</param>
    /// <returns>A TempPpsFaFibuPositionenItem object.</returns>
    public static TempPpsFaFibuPositionenItem Fetch( IEntityAdapter adapter, QueryParameterList parameters)
    {
      // The generic argument decides the table and entity type the adapter materialises.
      return adapter.Fetch< TempPpsFaFibuPositionenItem >( parameters );
    }

    /// <summary>
    /// Deletes the TempPpsFaFibuPositionenItem object from the data source using the specified parameter.
    /// </summary>
    /// <param name="adapter">The IEntityAdapter used to delete the TempPpsFaFibuPositionenItem object.</param>
    /// <param name="connID">A parameter whose value is used to match the ConnID field.</param>
    /// <param name="rueckmeldungID">A parameter whose value is used to match the RueckmeldungID field.</param>
    /// <param name="mandant">A parameter whose value is used to match the Mandant field.</param>
    /// <returns><b>true</b> if the item is successfully deleted; otherwise, false.</returns>
    /// <remarks>Only the key Fields are considered when locating the row to delete.</remarks>
    public static bool Delete( IEntityAdapter adapter, Int32 connID, Int32 rueckmeldungID, Int16 mandant)
    {
      // A throw-away item carrying only the key is enough, since only key fields are used to
      // locate the row to delete.
      TempPpsFaFibuPositionenItem entityItem = new TempPpsFaFibuPositionenItem( connID, rueckmeldungID, mandant );
      // Failure is reported as false rather than thrown, so callers must check the return value.
      return adapter.TryDelete( entityItem ).IsSucceeded;
    }

    #endregion

    /// <summary>
    /// Gets the type of the current instance.
    /// </summary>
    /// <value>A <see cref="T:System.Type"/>.</value>
    public override Type EntityType
    {
        // Overrides the base so the adapter and sets see the concrete item type.
        get { return typeof( TempPpsFaFibuPositionenItem ); }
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
