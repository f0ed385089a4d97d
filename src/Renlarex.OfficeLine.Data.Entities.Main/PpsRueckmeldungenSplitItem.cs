using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  #region class PpsRueckmeldungenSplitItem

  /// <summary>
  /// This object represents the properties and methods of a PpsRueckmeldungenSplit.
  /// </summary>	
  [Serializable]
  public class PpsRueckmeldungenSplitItem : EntityItem
  {
  #region Class grouping constants

    /// <summary>
    /// The first constant is spelled RueckmeldungsID, with an s, and has to stay that way to match
    /// its column; the other record types use RueckmeldungID.
    /// </summary>
    public const string RueckmeldungsIDFieldID = "RueckmeldungsID";
    public const string BatchIDFieldID = "BatchID";
    public const string SplitIndexFieldID = "SplitIndex";
    public const string ArtikelnummerFieldID = "Artikelnummer";
    public const string MandantFieldID = "Mandant";
    public const string AuspraegungIDFieldID = "AuspraegungID";
    public const string MengeFieldID = "Menge";
    public const string EinzelpreisFieldID = "Einzelpreis";
    public const string LagerJobIDFieldID = "LagerJobID";
    public const string LagerBuchIDFieldID = "LagerBuchID";
    public const string TimestampFieldID = "Timestamp";
  #endregion

    /// <summary>
    /// Default constructor
    /// </summary>
    public PpsRueckmeldungenSplitItem() : base()
    {
    }

    /// <summary>
    /// This constructor initializes the object with the given values.
    /// </summary>
    public PpsRueckmeldungenSplitItem(int rueckmeldungsID, int batchID, Int16 splitIndex, string artikelnummer, Int16 mandant) : base()
    {
      // The key includes the article number, so one feedback split can hold a row for each
      // article.
      this.RueckmeldungsID = rueckmeldungsID;
      this.BatchID = batchID;
      this.SplitIndex = splitIndex;
      this.Artikelnummer = artikelnummer;
      this.Mandant = mandant;
    }

    /// <summary>
    /// Copy constructor. It creates a new item copying its data.
    /// </summary>
    public PpsRueckmeldungenSplitItem(PpsRueckmeldungenSplitItem source) : base()
    {
      // Clone copies the field values of the source, so the new item starts out with the same key
      // and data.
      this.Clone(source);
    }

  #region Field properties

    public int RueckmeldungsID
    {
      get { return GetInt32(RueckmeldungsIDFieldID); }
      set { this[RueckmeldungsIDFieldID] = value; }
    }
    public int BatchID
    {
      get { return GetInt32(BatchIDFieldID); }
      set { this[BatchIDFieldID] = value; }
    }
    public Int16 SplitIndex
    {
      get { return GetInt16(SplitIndexFieldID); }
      set { this[SplitIndexFieldID] = value; }
    }
    public string Artikelnummer
    {
      get { return GetString(ArtikelnummerFieldID); }
      set { this[ArtikelnummerFieldID] = value; }
    }
    public Int16 Mandant
    {
      get { return GetInt16(MandantFieldID); }
      set { this[MandantFieldID] = value; }
    }
    /// <summary>
    /// This property gets or sets the value for AuspraegungID field.
    /// </summary>
    public int? AuspraegungID
    {
      get { return GetNullableInt32(AuspraegungIDFieldID); }
      set { this[AuspraegungIDFieldID] = value; }
    }

    /// <summary>
    /// This read-only property gets the value for AuspraegungID field.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public int AuspraegungIDValue
    {
      // Plain int view with no null case; use AuspraegungID when a missing value matters.
      get { return GetInt32(AuspraegungIDFieldID); }
    }

    /// <summary>
    /// This property gets or sets the value for Menge field.
    /// </summary>
    public decimal? Menge
    {
      get { return GetNullableDecimal(MengeFieldID); }
      set { this[MengeFieldID] = value; }
    }

    /// <summary>
    /// This read-only property gets the value for Menge field.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public decimal MengeValue
    {
      // Plain decimal view with no null case.
      get { return GetDecimal(MengeFieldID); }
    }

    /// <summary>
    /// This property gets or sets the value for Einzelpreis field.
    /// </summary>
    public decimal? Einzelpreis
    {
      get { return GetNullableDecimal(EinzelpreisFieldID); }
      set { this[EinzelpreisFieldID] = value; }
    }

    /// <summary>
    /// This read-only property gets the value for Einzelpreis field.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public decimal EinzelpreisValue
    {
      // Plain decimal view with no null case; use Einzelpreis when a missing price must be told
      // apart from a real value.
      get { return GetDecimal(EinzelpreisFieldID); }
    }

    /// <summary>
    /// This property gets or sets the value for LagerJobID field.
    /// </summary>
    public int? LagerJobID
    {
      get { return GetNullableInt32(LagerJobIDFieldID); }
      set { this[LagerJobIDFieldID] = value; }
    }

    /// <summary>
    /// This read-only property gets the value for LagerJobID field.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public int LagerJobIDValue
    {
      // Plain int view with no null case.
      get { return GetInt32(LagerJobIDFieldID); }
    }

    /// <summary>
    /// This property gets or sets the value for LagerBuchID field.
    /// </summary>
    public int? LagerBuchID
    {
      get { return GetNullableInt32(LagerBuchIDFieldID); }
      set { this[LagerBuchIDFieldID] = value; }
    }

    /// <summary>
    /// This read-only property gets the value for LagerBuchID field.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public int LagerBuchIDValue
    {
      // Plain int view with no null case.
      get { return GetInt32(LagerBuchIDFieldID); }
    }

    /// <summary>
    /// The row timestamp is hidden from data binding and the property grid because it is a raw byte
    /// array.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public byte[] Timestamp
    {
      get { return GetBytes(TimestampFieldID); }
      set { this[TimestampFieldID] = value; }
    }
  #endregion

    /// <summary>
    /// Gets the value with the type of the class this item refers to
    /// </summary>
    public override Type EntityType
    {
      get { return typeof (PpsRueckmeldungenSplitItem); }
    }

  #region Static Create and Fetch methods

    /// <summary>
    /// Static method to create a new PpsRueckmeldungenSplitItem with the given values and adapter.
    /// </summary>
    /// <param name="adapter">The entity adapter with the data binding.</param>
    public static PpsRueckmeldungenSplitItem Create(IEntityAdapter adapter, int rueckmeldungsID, int batchID, Int16 splitIndex, string artikelnummer, Int16 mandant)
	  {
        PpsRueckmeldungenSplitItem persistentItem = new PpsRueckmeldungenSplitItem(rueckmeldungsID, batchID, splitIndex, artikelnummer, mandant);
        // The item is only tied to the adapter here; nothing is written until the adapter saves
        // it.
        persistentItem.Adapter = adapter;
        return persistentItem;	
    }
    /// <summary>
    /// Static method to Fetch an existing item given its unique id and adapter.
    /// </summary>
    /// <param name="adapter">The entity adapter to be used.</param>
    public static PpsRueckmeldungenSplitItem Fetch(IEntityAdapter adapter, int rueckmeldungsID, int batchID, Int16 splitIndex, string artikelnummer, Int16 mandant)
    {
      // Defaults to reading committed data.
      return Fetch(adapter, rueckmeldungsID, batchID, splitIndex, artikelnummer, mandant, false);
    }

    /// <summary>
    /// Fetchs an existing item given its unique id and adapter.
    /// </summary>
    /// <param name="adapter">The entity adapter to be used.</param>
    /// <param name="uncommittedSnapshot">if set to <c>true</c> uncommitted snapshot will be used, otherwise committed.</param>
    public static PpsRueckmeldungenSplitItem Fetch(IEntityAdapter adapter, int rueckmeldungsID, int batchID, Int16 splitIndex, string artikelnummer, Int16 mandant, bool uncommittedSnapshot)
    {
      QueryParameterList pkParameters = new QueryParameterList();
      // Set before the clauses are added so that the key lookup reads from the chosen snapshot.
      pkParameters.UncommittedSnapshot = uncommittedSnapshot;
      pkParameters.AddClauseParameter(RueckmeldungsIDFieldID, rueckmeldungsID);
      pkParameters.AddClauseParameter(BatchIDFieldID, batchID);
      pkParameters.AddClauseParameter(SplitIndexFieldID, splitIndex);
      // The article number goes into the clause as given, so the lookup only finds a row when the
      // string matches exactly.
      pkParameters.AddClauseParameter(ArtikelnummerFieldID, artikelnummer);
      pkParameters.AddClauseParameter(MandantFieldID, mandant);
      return Fetch(adapter, pkParameters);
    }

    /// <summary>
    /// Fetchs the item with the parameters passed
    /// </summary>
    public static PpsRueckmeldungenSplitItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<PpsRueckmeldungenSplitItem>(parameters);
    }
    /// <summary>
    /// Deletes a PpsRueckmeldungenSplitItem object, given its unique id.
    /// The key values must be provided.
    /// </summary>
    public static bool Delete(IEntityAdapter adapter, int rueckmeldungsID, int batchID, Int16 splitIndex, string artikelnummer, Int16 mandant)
    {
      PpsRueckmeldungenSplitItem tmpItem = new PpsRueckmeldungenSplitItem(rueckmeldungsID, batchID, splitIndex, artikelnummer, mandant);    
      // Deletes by key alone and returns false instead of throwing when the adapter reports a
      // failure.
      return adapter.TryDelete(tmpItem).IsSucceeded;
	}
  #endregion

   /// <summary>
   /// This item has no dependent data to keep in step, so the override is left empty.
   /// </summary>
   protected override void UpdateConstrainedData(IEntityItem childEntity)
   {

   }
  }
  #endregion

}
