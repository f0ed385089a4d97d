using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  #region class PpsSchichtkalenderItem

  /// <summary>
  /// This object represents the properties and methods of a PpsSchichtkalender.
  /// </summary>	
  [Serializable]
  public class PpsSchichtkalenderItem : EntityItem
  {
  #region Class grouping constants

    /// <summary>
    /// Column names used by the adapter; PlanId spells "Id" in lower case, and the constant has to
    /// keep that spelling to match its column.
    /// </summary>
    public const string PlanIdFieldID = "PlanId";
    public const string MandantFieldID = "Mandant";
    public const string MatchcodeFieldID = "Matchcode";
    public const string Bezeichnung1FieldID = "Bezeichnung1";
    public const string Bezeichnung2FieldID = "Bezeichnung2";
    public const string BetriebskalenderFieldID = "Betriebskalender";
    public const string IstBetriebskalenderFieldID = "IstBetriebskalender";
    public const string KalendertypFieldID = "Kalendertyp";
    public const string MemoFieldID = "Memo";
    public const string TimestampFieldID = "Timestamp";
  #endregion

    /// <summary>
    /// Default constructor
    /// </summary>
    public PpsSchichtkalenderItem() : base()
    {
    }

    /// <summary>
    /// This constructor initializes the object with the given values.
    /// </summary>
    public PpsSchichtkalenderItem(string planId, Int16 mandant) : base()
    {
      // A shift calendar is keyed by its plan id together with the client.
      this.PlanId = planId;
      this.Mandant = mandant;
    }

    /// <summary>
    /// Copy constructor. It creates a new item copying its data.
    /// </summary>
    public PpsSchichtkalenderItem(PpsSchichtkalenderItem source) : base()
    {
      // Clone copies the field values of the source, so the new item starts out with the same key
      // and data.
      this.Clone(source);
    }

  #region Field properties

    public string PlanId
    {
      get { return GetString(PlanIdFieldID); }
      set { this[PlanIdFieldID] = value; }
    }
    public Int16 Mandant
    {
      get { return GetInt16(MandantFieldID); }
      set { this[MandantFieldID] = value; }
    }
    /// <summary>
    /// This property gets or sets the value for Matchcode field.
    /// </summary>
    public string Matchcode
    {
      get { return GetNullableString(MatchcodeFieldID); }
      set { this[MatchcodeFieldID] = value; }
    }

    /// <summary>
    /// This read-only property gets the value for Matchcode field.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string MatchcodeValue
    {
      // Plain string getter, unlike Matchcode, which reads the value as nullable.
      get { return GetString(MatchcodeFieldID); }
    }

    /// <summary>
    /// This property gets or sets the value for Bezeichnung1 field.
    /// </summary>
    public string Bezeichnung1
    {
      get { return GetNullableString(Bezeichnung1FieldID); }
      set { this[Bezeichnung1FieldID] = value; }
    }

    /// <summary>
    /// This read-only property gets the value for Bezeichnung1 field.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string Bezeichnung1Value
    {
      get { return GetString(Bezeichnung1FieldID); }
    }

    /// <summary>
    /// This property gets or sets the value for Bezeichnung2 field.
    /// </summary>
    public string Bezeichnung2
    {
      get { return GetNullableString(Bezeichnung2FieldID); }
      set { this[Bezeichnung2FieldID] = value; }
    }

    /// <summary>
    /// This read-only property gets the value for Bezeichnung2 field.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string Bezeichnung2Value
    {
      get { return GetString(Bezeichnung2FieldID); }
    }

    /// <summary>
    /// This property gets or sets the value for Betriebskalender field.
    /// </summary>
    public string Betriebskalender
    {
      get { return GetNullableString(BetriebskalenderFieldID); }
      set { this[BetriebskalenderFieldID] = value; }
    }

    /// <summary>
    /// This read-only property gets the value for Betriebskalender field.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string BetriebskalenderValue
    {
      get { return GetString(BetriebskalenderFieldID); }
    }
    public bool IstBetriebskalender
    {
      // Any nonzero short reads as true.
      get { return Convert.ToBoolean(GetInt16(IstBetriebskalenderFieldID)); }
      set
      {
        if (value)
        {
          // True is stored as -1, the same way as in the other flag columns.
          this[IstBetriebskalenderFieldID] = (Int16) (-1);
        }
        else
        {
          this[IstBetriebskalenderFieldID] = (Int16) (0);
        }
      }
    }
    public string Kalendertyp
    {
      // Read with the plain string getter and has no nullable twin, unlike the optional text
      // fields above.
      get { return GetString(KalendertypFieldID); }
      set { this[KalendertypFieldID] = value; }
    }
    /// <summary>
    /// This property gets or sets the value for Memo field.
    /// </summary>
    public string Memo
    {
      get { return GetNullableString(MemoFieldID); }
      set { this[MemoFieldID] = value; }
    }

    /// <summary>
    /// This read-only property gets the value for Memo field.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string MemoValue
    {
      get { return GetString(MemoFieldID); }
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
      get { return typeof (PpsSchichtkalenderItem); }
    }

  #region Static Create and Fetch methods

    /// <summary>
    /// Static method to create a new PpsSchichtkalenderItem with the given values and adapter.
    /// </summary>
    /// <param name="adapter">The entity adapter with the data binding.</param>
    public static PpsSchichtkalenderItem Create(IEntityAdapter adapter, string planId, Int16 mandant)
	  {
        PpsSchichtkalenderItem persistentItem = new PpsSchichtkalenderItem(planId, mandant);
        // The item is only tied to the adapter here; nothing is written until the adapter saves
        // it.
        persistentItem.Adapter = adapter;
        return persistentItem;	
    }
    /// <summary>
    /// Static method to Fetch an existing item given its unique id and adapter.
    /// </summary>
    /// <param name="adapter">The entity adapter to be used.</param>
    public static PpsSchichtkalenderItem Fetch(IEntityAdapter adapter, string planId, Int16 mandant)
    {
      // Defaults to reading committed data.
      return Fetch(adapter, planId, mandant, false);
    }

    /// <summary>
    /// Fetchs an existing item given its unique id and adapter.
    /// </summary>
    /// <param name="adapter">The entity adapter to be used.</param>
    /// <param name="uncommittedSnapshot">if set to <c>true</c> uncommitted snapshot will be used, otherwise committed.</param>
    public static PpsSchichtkalenderItem Fetch(IEntityAdapter adapter, string planId, Int16 mandant, bool uncommittedSnapshot)
    {
      QueryParameterList pkParameters = new QueryParameterList();
      // Set before the clauses are added so that the key lookup reads from the chosen snapshot.
      pkParameters.UncommittedSnapshot = uncommittedSnapshot;
      // The plan id goes into the clause as given, so the lookup only finds a row when the string
      // matches exactly.
      pkParameters.AddClauseParameter(PlanIdFieldID, planId);
      pkParameters.AddClauseParameter(MandantFieldID, mandant);
      return Fetch(adapter, pkParameters);
    }

    /// <summary>
    /// Fetchs the item with the parameters passed
    /// </summary>
    public static PpsSchichtkalenderItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<PpsSchichtkalenderItem>(parameters);
    }
    /// <summary>
    /// Deletes a PpsSchichtkalenderItem object, given its unique id.
    /// The key values must be provided.
    /// </summary>
    public static bool Delete(IEntityAdapter adapter, string planId, Int16 mandant)
    {
      PpsSchichtkalenderItem tmpItem = new PpsSchichtkalenderItem(planId, mandant);    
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
