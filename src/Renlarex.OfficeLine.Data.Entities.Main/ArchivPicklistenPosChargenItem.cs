/*
 * Holds one archived charge row of a pick-list position as a field-keyed entity record, with
 * static helpers that create, load and delete it through an IEntityAdapter. Each property reads
 * through a typed base getter and writes through the base indexer, both keyed by a field ID
 * constant, so those constants are the only link between a property and its stored field.
 * AenderungsNr, PickPosId, Charge and Mandant form the key that the keyed constructor, Create,
 * Fetch and Delete take. Both keyed Fetch overloads build a QueryParameterList and pass it to the
 * overload that calls the adapter.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
  using System;
  using System.ComponentModel;
  using Renlarex.Core;
  using Renlarex.Core.IO;
  using Renlarex.Core.ComponentModel;
  using Renlarex.OfficeLine.Data;


  [Serializable()]
  public class ArchivPicklistenPosChargenItem : EntityItem
  {
    #region Field IDs

    /// <summary>
    /// These names are used by the getters, the indexer and the query clauses, so renaming one
    /// changes which stored field a property and a query address. This class spells PickPosId,
    /// while the position and FLifo classes spell PickPosID.
    /// </summary>
    public const String AenderungsNrFieldID = "AenderungsNr";
    public const String PickPosIdFieldID = "PickPosId";
    public const String ChargeFieldID = "Charge";
    public const String MandantFieldID = "Mandant";
    public const String MengeBasisFieldID = "MengeBasis";
    public const String TimestampFieldID = "Timestamp";

    #endregion /Field IDs

    #region Constructors
    
    public ArchivPicklistenPosChargenItem() : base()
    {
    }

    public ArchivPicklistenPosChargenItem(
      Int32 aenderungsNr,
      Int32 pickPosId,
      String charge,
      Int16 mandant) : this()
    {
      // The key values go through the property setters, so they are stored under their field IDs
      // like any other assignment.
      this.AenderungsNr = aenderungsNr;
      this.PickPosId = pickPosId;
      this.Charge = charge;
      this.Mandant = mandant;
    }

    public ArchivPicklistenPosChargenItem(ArchivPicklistenPosChargenItem source) : this()
    {
      // The parameterless constructor runs first, then the base Clone takes its data from the
      // source item.
      base.Clone(source);
    }

    #endregion /Constructors

    #region Public Properties

    public Int32 AenderungsNr
    {
      get { return base.GetInt32(ArchivPicklistenPosChargenItem.AenderungsNrFieldID); }
      set { this[ArchivPicklistenPosChargenItem.AenderungsNrFieldID] = value; }
    }

    public Int32 PickPosId
    {
      get { return base.GetInt32(ArchivPicklistenPosChargenItem.PickPosIdFieldID); }
      set { this[ArchivPicklistenPosChargenItem.PickPosIdFieldID] = value; }
    }

    public System.String Charge
    {
      get { return base.GetString(ArchivPicklistenPosChargenItem.ChargeFieldID); }
      set { this[ArchivPicklistenPosChargenItem.ChargeFieldID] = value; }
    }

    public Int16 Mandant
    {
      get { return base.GetInt16(ArchivPicklistenPosChargenItem.MandantFieldID); }
      set { this[ArchivPicklistenPosChargenItem.MandantFieldID] = value; }
    }

    public System.Decimal? MengeBasis
    {
      get { return base.GetNullableDecimal(ArchivPicklistenPosChargenItem.MengeBasisFieldID); }
      set { this[ArchivPicklistenPosChargenItem.MengeBasisFieldID] = value; }
    }

    /// <summary>
    /// This is a non-nullable read of the same MengeBasis field, hidden from data binding and
    /// property grids. It has no setter, so writes go through MengeBasis.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)]
    public System.Decimal MengeBasisValue
    {
      get { return base.GetDecimal(ArchivPicklistenPosChargenItem.MengeBasisFieldID); }
    }

    [HiddenForDataBinding()]
    [Browsable(false)]
    public System.Byte[] Timestamp
    {
      get { return base.GetBytes(ArchivPicklistenPosChargenItem.TimestampFieldID); }
      set { this[ArchivPicklistenPosChargenItem.TimestampFieldID] = value; }
    }

    #endregion /Public Properties

    #region EntityItem Implemenation
    
    public override Type EntityType
    {
      get { return typeof(ArchivPicklistenPosChargenItem); }
    }

    #endregion /EntityItem Implemenation

    #region Public Static Methods
    public static ArchivPicklistenPosChargenItem Create(
      IEntityAdapter adapter,
      Int32 aenderungsNr,
      Int32 pickPosId,
      String charge,
      Int16 mandant) 
    {
      // The object initializer sets Adapter after the keyed constructor has set the key. Nothing
      // is read from or written to the store here.
      return new ArchivPicklistenPosChargenItem(aenderungsNr, pickPosId, charge, mandant) { Adapter = adapter };
    }

    public static new ArchivPicklistenPosChargenItem Fetch(IEntityAdapter adapter, Int32 aenderungsNr, Int32 pickPosId, String charge, Int16 mandant) 
    {
      // Reads without the uncommitted snapshot, because false is passed for that flag.
      return ArchivPicklistenPosChargenItem.Fetch(adapter, aenderungsNr, pickPosId, charge, mandant, false);
    }

    public static new ArchivPicklistenPosChargenItem Fetch(IEntityAdapter adapter, Int32 aenderungsNr, Int32 pickPosId, String charge, Int16 mandant, bool uncommittedSnapshot) 
    {
      QueryParameterList parameters = new QueryParameterList();
	  // The snapshot flag is set on the list before the clauses are added. Each clause is keyed by
	  // a FieldID constant, so the query filters on the same names the properties use.
	  parameters.UncommittedSnapshot = uncommittedSnapshot;

      parameters.AddClauseParameter(ArchivPicklistenPosChargenItem.AenderungsNrFieldID, aenderungsNr);
      parameters.AddClauseParameter(ArchivPicklistenPosChargenItem.PickPosIdFieldID, pickPosId);
      parameters.AddClauseParameter(ArchivPicklistenPosChargenItem.ChargeFieldID, charge);
      parameters.AddClauseParameter(ArchivPicklistenPosChargenItem.MandantFieldID, mandant);

      return ArchivPicklistenPosChargenItem.Fetch(adapter, parameters);
    }

    public static ArchivPicklistenPosChargenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
    {
      // Both keyed overloads end here. Callers can also pass their own clause list to this
      // overload.
      return adapter.Fetch<ArchivPicklistenPosChargenItem>(parameters);
    }

    
    public static Boolean Delete(
      IEntityAdapter adapter,
      Int32 aenderungsNr,
      Int32 pickPosId,
      String charge,
      Int16 mandant) 
    {
      // A key-only item with no Adapter assigned is built only to identify the row. The adapter's
      // result is reduced to IsSucceeded, so the reason for a failure is not passed back to the
      // caller.
      ArchivPicklistenPosChargenItem item = new ArchivPicklistenPosChargenItem(aenderungsNr, pickPosId, charge, mandant);
      return adapter.TryDelete(item).IsSucceeded;
    }

    #endregion /Public Static Methods

    #region AbstractEntity Implementation
    /// <summary>
    /// Left empty because this item has no child sets whose key fields would have to follow it.
    /// </summary>
    protected override void UpdateConstrainedData(IEntityItem childEntity)
    {
    }
    #endregion /AbstractEntity Implementation
  }
}
