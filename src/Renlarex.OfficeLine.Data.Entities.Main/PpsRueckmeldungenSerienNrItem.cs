using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  #region class PpsRueckmeldungenSerienNrItem

  /// <summary>
  /// This object represents the properties and methods of a PpsRueckmeldungenSerienNr.
  /// </summary>	
  [Serializable]
  public class PpsRueckmeldungenSerienNrItem : EntityItem
  {
  #region Class grouping constants

    /// <summary>
    /// Column names used by the adapter; Seriennummer is part of the key, so one row is kept for
    /// each serial number.
    /// </summary>
    public const string RueckmeldungIDFieldID = "RueckmeldungID";
    public const string BatchIDFieldID = "BatchID";
    public const string SeriennummerFieldID = "Seriennummer";
    public const string MandantFieldID = "Mandant";
    public const string PlatzIDFieldID = "PlatzID";
    public const string SplitIndexFieldID = "SplitIndex";
    public const string BelIDFaFieldID = "BelIDFa";
    public const string ProjektFieldID = "Projekt";
    public const string KZBestandBuchenFieldID = "KZBestandBuchen";
    public const string TimestampFieldID = "Timestamp";
  #endregion

    /// <summary>
    /// Default constructor
    /// </summary>
    public PpsRueckmeldungenSerienNrItem() : base()
    {
    }

    /// <summary>
    /// This constructor initializes the object with the given values.
    /// </summary>
    public PpsRueckmeldungenSerienNrItem(int rueckmeldungID, int batchID, string seriennummer, Int16 mandant, int platzID, Int16 splitIndex) : base()
    {
      // All six values form the key, and the string serial number is one of them.
      this.RueckmeldungID = rueckmeldungID;
      this.BatchID = batchID;
      this.Seriennummer = seriennummer;
      this.Mandant = mandant;
      this.PlatzID = platzID;
      this.SplitIndex = splitIndex;
    }

    /// <summary>
    /// Copy constructor. It creates a new item copying its data.
    /// </summary>
    public PpsRueckmeldungenSerienNrItem(PpsRueckmeldungenSerienNrItem source) : base()
    {
      // Clone copies the field values of the source, so the new item starts out with the same key
      // and data.
      this.Clone(source);
    }

  #region Field properties

    public int RueckmeldungID
    {
      get { return GetInt32(RueckmeldungIDFieldID); }
      set { this[RueckmeldungIDFieldID] = value; }
    }
    public int BatchID
    {
      get { return GetInt32(BatchIDFieldID); }
      set { this[BatchIDFieldID] = value; }
    }
    public string Seriennummer
    {
      get { return GetString(SeriennummerFieldID); }
      set { this[SeriennummerFieldID] = value; }
    }
    public Int16 Mandant
    {
      get { return GetInt16(MandantFieldID); }
      set { this[MandantFieldID] = value; }
    }
    public int PlatzID
    {
      get { return GetInt32(PlatzIDFieldID); }
      set { this[PlatzIDFieldID] = value; }
    }
    public Int16 SplitIndex
    {
      get { return GetInt16(SplitIndexFieldID); }
      set { this[SplitIndexFieldID] = value; }
    }
    /// <summary>
    /// This property gets or sets the value for BelIDFa field.
    /// </summary>
    public int? BelIDFa
    {
      get { return GetNullableInt32(BelIDFaFieldID); }
      set { this[BelIDFaFieldID] = value; }
    }

    /// <summary>
    /// This read-only property gets the value for BelIDFa field.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public int BelIDFaValue
    {
      // Plain int view with no null case; check BelIDFa when a missing value must be detected.
      get { return GetInt32(BelIDFaFieldID); }
    }

    /// <summary>
    /// This property gets or sets the value for Projekt field.
    /// </summary>
    public string Projekt
    {
      // Nullable getter for an optional column; ProjektValue gives the plain string view.
      get { return GetNullableString(ProjektFieldID); }
      set { this[ProjektFieldID] = value; }
    }

    /// <summary>
    /// This read-only property gets the value for Projekt field.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string ProjektValue
    {
      get { return GetString(ProjektFieldID); }
    }
    public bool KZBestandBuchen
    {
      // Any nonzero short reads as true.
      get { return Convert.ToBoolean(GetInt16(KZBestandBuchenFieldID)); }
      set
      {
        if (value)
        {
          // True is stored as -1, the same way as in the other flag columns.
          this[KZBestandBuchenFieldID] = (Int16) (-1);
        }
        else
        {
          this[KZBestandBuchenFieldID] = (Int16) (0);
        }
      }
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
      get { return typeof (PpsRueckmeldungenSerienNrItem); }
    }

  #region Static Create and Fetch methods

    /// <summary>
    /// Static method to create a new PpsRueckmeldungenSerienNrItem with the given values and adapter.
    /// </summary>
    /// <param name="adapter">The entity adapter with the data binding.</param>
    public static PpsRueckmeldungenSerienNrItem Create(IEntityAdapter adapter, int rueckmeldungID, int batchID, string seriennummer, Int16 mandant, int platzID, Int16 splitIndex)
	  {
        PpsRueckmeldungenSerienNrItem persistentItem = new PpsRueckmeldungenSerienNrItem(rueckmeldungID, batchID, seriennummer, mandant, platzID, splitIndex);
        // The item is only tied to the adapter here; nothing is written until the adapter saves
        // it.
        persistentItem.Adapter = adapter;
        return persistentItem;	
    }
    /// <summary>
    /// Static method to Fetch an existing item given its unique id and adapter.
    /// </summary>
    /// <param name="adapter">The entity adapter to be used.</param>
    public static PpsRueckmeldungenSerienNrItem Fetch(IEntityAdapter adapter, int rueckmeldungID, int batchID, string seriennummer, Int16 mandant, int platzID, Int16 splitIndex)
    {
      // Defaults to reading committed data.
      return Fetch(adapter, rueckmeldungID, batchID, seriennummer, mandant, platzID, splitIndex, false);
    }

    /// <summary>
    /// Fetchs an existing item given its unique id and adapter.
    /// </summary>
    /// <param name="adapter">The entity adapter to be used.</param>
    /// <param name="uncommittedSnapshot">if set to <c>true</c> uncommitted snapshot will be used, otherwise committed.</param>
    public static PpsRueckmeldungenSerienNrItem Fetch(IEntityAdapter adapter, int rueckmeldungID, int batchID, string seriennummer, Int16 mandant, int platzID, Int16 splitIndex, bool uncommittedSnapshot)
    {
      QueryParameterList pkParameters = new QueryParameterList();
      // Set before the clauses are added so that the key lookup reads from the chosen snapshot.
      pkParameters.UncommittedSnapshot = uncommittedSnapshot;
      pkParameters.AddClauseParameter(RueckmeldungIDFieldID, rueckmeldungID);
      pkParameters.AddClauseParameter(BatchIDFieldID, batchID);
      // The serial number goes into the clause as given, so the lookup only finds a row when the
      // string matches exactly.
      pkParameters.AddClauseParameter(SeriennummerFieldID, seriennummer);
      pkParameters.AddClauseParameter(MandantFieldID, mandant);
      pkParameters.AddClauseParameter(PlatzIDFieldID, platzID);
      pkParameters.AddClauseParameter(SplitIndexFieldID, splitIndex);
      // All six key columns are added, so this returns at most the single row with that key.
      return Fetch(adapter, pkParameters);
    }

    /// <summary>
    /// Fetchs the item with the parameters passed
    /// </summary>
    public static PpsRueckmeldungenSerienNrItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<PpsRueckmeldungenSerienNrItem>(parameters);
    }
    /// <summary>
    /// Deletes a PpsRueckmeldungenSerienNrItem object, given its unique id.
    /// The key values must be provided.
    /// </summary>
    public static bool Delete(IEntityAdapter adapter, int rueckmeldungID, int batchID, string seriennummer, Int16 mandant, int platzID, Int16 splitIndex)
    {
      PpsRueckmeldungenSerienNrItem tmpItem = new PpsRueckmeldungenSerienNrItem(rueckmeldungID, batchID, seriennummer, mandant, platzID, splitIndex);    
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
