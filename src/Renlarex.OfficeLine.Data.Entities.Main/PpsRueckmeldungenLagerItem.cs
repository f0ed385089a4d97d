using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  #region class PpsRueckmeldungenLagerItem

  /// <summary>
  /// This object represents the properties and methods of a PpsRueckmeldungenLager.
  /// </summary>	
  [Serializable]
  public class PpsRueckmeldungenLagerItem : EntityItem
  {
  #region Class grouping constants

    /// <summary>
    /// Each constant is the column name the adapter reads and writes, so renaming one breaks the
    /// mapping even though the compiler will not notice.
    /// </summary>
    public const string RueckmeldungIDFieldID = "RueckmeldungID";
    public const string BatchIDFieldID = "BatchID";
    public const string PlatzIDFieldID = "PlatzID";
    public const string MandantFieldID = "Mandant";
    public const string SplitIndexFieldID = "SplitIndex";
    public const string LagerbuchungIDFieldID = "LagerbuchungID";
    public const string MengeFieldID = "Menge";
    public const string KZBestandBuchenFieldID = "KZBestandBuchen";
    public const string MengeLPGebuchtFieldID = "MengeLPGebucht";
    public const string TimestampFieldID = "Timestamp";
  #endregion

    /// <summary>
    /// Default constructor
    /// </summary>
    public PpsRueckmeldungenLagerItem() : base()
    {
    }

    /// <summary>
    /// This constructor initializes the object with the given values.
    /// </summary>
    public PpsRueckmeldungenLagerItem(int rueckmeldungID, int batchID, int platzID, short mandant, short splitIndex) : base()
    {
      // These five values together form the key that Fetch, FindItem and Delete match on, so an
      // item built with any one of them missing addresses a different row.
      this.RueckmeldungID = rueckmeldungID;
      this.BatchID = batchID;
      this.PlatzID = platzID;
      this.Mandant = mandant;
      this.SplitIndex = splitIndex;
    }

    /// <summary>
    /// Copy constructor. It creates a new item copying its data.
    /// </summary>
    public PpsRueckmeldungenLagerItem(PpsRueckmeldungenLagerItem source) : base()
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
    public int PlatzID
    {
      get { return GetInt32(PlatzIDFieldID); }
      set { this[PlatzIDFieldID] = value; }
    }
    public Int16 Mandant
    {
      get { return GetInt16(MandantFieldID); }
      set { this[MandantFieldID] = value; }
    }
    public Int16 SplitIndex
    {
      get { return GetInt16(SplitIndexFieldID); }
      set { this[SplitIndexFieldID] = value; }
    }
    /// <summary>
    /// This property gets or sets the value for LagerbuchungID field.
    /// </summary>
    public int? LagerbuchungID
    {
      get { return GetNullableInt32(LagerbuchungIDFieldID); }
      set { this[LagerbuchungIDFieldID] = value; }
    }

    /// <summary>
    /// This read-only property gets the value for LagerbuchungID field.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public int LagerbuchungIDValue
    {
      // Unlike LagerbuchungID, this getter returns a plain int and has no null case, so callers
      // should check LagerbuchungID for null before reading it.
      get { return GetInt32(LagerbuchungIDFieldID); }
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
      // Returns a plain decimal and has no null case; read Menge when a missing quantity has to be
      // told apart from a real value.
      get { return GetDecimal(MengeFieldID); }
    }
    public bool KZBestandBuchen
    {
      // The flag is held as a short, and any nonzero value reads as true, so both -1 and 1 count
      // as set.
      get { return Convert.ToBoolean(GetInt16(KZBestandBuchenFieldID)); }
      set
      {
        if (value)
        {
          // True is written as -1, not 1, so code that compares the stored value against 1 will
          // not match a flag set here.
          this[KZBestandBuchenFieldID] = (Int16) (-1);
        }
        else
        {
          this[KZBestandBuchenFieldID] = (Int16) (0);
        }
      }
    }
    /// <summary>
    /// This property gets or sets the value for MengeLPGebucht field.
    /// </summary>
    public decimal? MengeLPGebucht
    {
      get { return GetNullableDecimal(MengeLPGebuchtFieldID); }
      set { this[MengeLPGebuchtFieldID] = value; }
    }

    /// <summary>
    /// This read-only property gets the value for MengeLPGebucht field.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public decimal MengeLPGebuchtValue
    {
      // Plain decimal view with no null case; use MengeLPGebucht when a missing value matters.
      get { return GetDecimal(MengeLPGebuchtFieldID); }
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
      get { return typeof (PpsRueckmeldungenLagerItem); }
    }

  #region Static Create and Fetch methods

    /// <summary>
    /// Static method to create a new PpsRueckmeldungenLagerItem with the given values and adapter.
    /// </summary>
    /// <param name="adapter">The entity adapter with the data binding.</param>
    public static PpsRueckmeldungenLagerItem Create(IEntityAdapter adapter, int rueckmeldungID, int batchID, int platzID, Int16 mandant, Int16 splitIndex)
	  {
        PpsRueckmeldungenLagerItem persistentItem = new PpsRueckmeldungenLagerItem(rueckmeldungID, batchID, platzID, mandant, splitIndex);
        // The item is only built in memory and tied to the adapter; nothing is written until the
        // adapter saves it.
        persistentItem.Adapter = adapter;
        return persistentItem;	
    }
    /// <summary>
    /// Static method to Fetch an existing item given its unique id and adapter.
    /// </summary>
    /// <param name="adapter">The entity adapter to be used.</param>
    public static PpsRueckmeldungenLagerItem Fetch(IEntityAdapter adapter, int rueckmeldungID, int batchID, int platzID, Int16 mandant, Int16 splitIndex)
    {
      // Defaults to reading committed data.
      return Fetch(adapter, rueckmeldungID, batchID, platzID, mandant, splitIndex, false);
    }

    /// <summary>
    /// Fetchs an existing item given its unique id and adapter.
    /// </summary>
    /// <param name="adapter">The entity adapter to be used.</param>
    /// <param name="uncommittedSnapshot">if set to <c>true</c> uncommitted snapshot will be used, otherwise committed.</param>
    public static PpsRueckmeldungenLagerItem Fetch(IEntityAdapter adapter, int rueckmeldungID, int batchID, int platzID, Int16 mandant, Int16 splitIndex, bool uncommittedSnapshot)
    {
      QueryParameterList pkParameters = new QueryParameterList();
      // Set before the clauses are added so that the whole key lookup reads from the chosen
      // snapshot.
      pkParameters.UncommittedSnapshot = uncommittedSnapshot;
      pkParameters.AddClauseParameter(RueckmeldungIDFieldID, rueckmeldungID);
      pkParameters.AddClauseParameter(BatchIDFieldID, batchID);
      pkParameters.AddClauseParameter(PlatzIDFieldID, platzID);
      pkParameters.AddClauseParameter(MandantFieldID, mandant);
      pkParameters.AddClauseParameter(SplitIndexFieldID, splitIndex);
      // Every key column is added as a clause, so the lookup only matches a row when all five
      // values are equal.
      return Fetch(adapter, pkParameters);
    }

    /// <summary>
    /// Fetchs the item with the parameters passed
    /// </summary>
    public static PpsRueckmeldungenLagerItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<PpsRueckmeldungenLagerItem>(parameters);
    }
    /// <summary>
    /// Deletes a PpsRueckmeldungenLagerItem object, given its unique id.
    /// The key values must be provided.
    /// </summary>
    public static bool Delete(IEntityAdapter adapter, int rueckmeldungID, int batchID, int platzID, Int16 mandant, Int16 splitIndex)
    {
      // A throwaway item carrying only the key is enough for the adapter to find the row, so the
      // row is not loaded first.
      PpsRueckmeldungenLagerItem tmpItem = new PpsRueckmeldungenLagerItem(rueckmeldungID, batchID, platzID, mandant, splitIndex);    
      // Returns false instead of throwing when the adapter reports that the delete failed.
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
