/*
 * Represents one batch row of a material return, keyed by BelId, BelPosId, BelIdFa, BelPosIdFa,
 * Retourart, Charge and Mandant, with a nullable Menge and a Timestamp. Each property reads
 * through a typed EntityItem getter and writes through the indexer, and both use the same FieldID
 * constant. Create builds an item bound to an adapter, while the Fetch overloads narrow a
 * QueryParameterList to the full key and hand it to adapter.Fetch. Delete removes a row by key.
 * When a parent PpsFfRetourenMatItem runs its UpdateConstrainedData, it copies every key value
 * except Charge into this item.
 */
using System;
using Renlarex.Core.ComponentModel;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  [Serializable]
  public partial class PpsFfRetourenMatChargenItem : EntityItem
  {
    #region Constructors

    public PpsFfRetourenMatChargenItem()
      : base()
    {
    }

    /// <summary>
    /// Assigns only the seven key fields through their setters. Menge and Timestamp are not
    /// assigned here and stay as the base constructor left them.
    /// </summary>
    public PpsFfRetourenMatChargenItem(System.Int32 belId, System.Int32 belPosId, System.Int32 belIdFa, System.Int32 belPosIdFa, System.String retourart, System.String charge, System.Int16 mandant)
      : this()
    {
    this.BelId = belId;
    this.BelPosId = belPosId;
    this.BelIdFa = belIdFa;
    this.BelPosIdFa = belPosIdFa;
    this.Retourart = retourart;
    this.Charge = charge;
    this.Mandant = mandant;
    }

    /// <summary>
    /// Runs the default constructor first and then delegates copying every value from source to
    /// Clone.
    /// </summary>
    public PpsFfRetourenMatChargenItem(PpsFfRetourenMatChargenItem source)
      : this()
    {
      this.Clone(source);
    }

    #endregion

    #region Properties

    /// <summary>
    /// These field names are shared by the property getters, the setters and the Fetch clauses.
    /// Changing one constant changes the field name that all three use together.
    /// </summary>
    public const string BelIdFieldID = "BelId";

    public const string BelPosIdFieldID = "BelPosId";

    public const string BelIdFaFieldID = "BelIdFa";

    public const string BelPosIdFaFieldID = "BelPosIdFa";

    public const string RetourartFieldID = "Retourart";

    public const string ChargeFieldID = "Charge";

    public const string MandantFieldID = "Mandant";

    public const string MengeFieldID = "Menge";

    public const string TimestampFieldID = "Timestamp";

    public System.Int32 BelId
    {
      get
      {
        return this.GetInt32(BelIdFieldID);
      }
      set
      {
        this[BelIdFieldID] = value;
      }
    }
        

    public System.Int32 BelPosId
    {
      get
      {
        return this.GetInt32(BelPosIdFieldID);
      }
      set
      {
        this[BelPosIdFieldID] = value;
      }
    }
        

    public System.Int32 BelIdFa
    {
      get
      {
        return this.GetInt32(BelIdFaFieldID);
      }
      set
      {
        this[BelIdFaFieldID] = value;
      }
    }
        

    public System.Int32 BelPosIdFa
    {
      get
      {
        return this.GetInt32(BelPosIdFaFieldID);
      }
      set
      {
        this[BelPosIdFaFieldID] = value;
      }
    }
        

    public System.String Retourart
    {
      get
      {
        return this.GetString(RetourartFieldID);
      }
      set
      {
        this[RetourartFieldID] = value;
      }
    }
        

    public System.String Charge
    {
      get
      {
        return this.GetString(ChargeFieldID);
      }
      set
      {
        this[ChargeFieldID] = value;
      }
    }
        

    public System.Int16 Mandant
    {
      get
      {
        return this.GetInt16(MandantFieldID);
      }
      set
      {
        this[MandantFieldID] = value;
      }
    }
        

    /// <summary>
    /// Nullable form of the quantity. A missing value reads as null here, whereas MengeValue reads
    /// the same field through the non-nullable getter.
    /// </summary>
    public System.Decimal? Menge
    {
      get
      {
        return this.GetNullableDecimal(MengeFieldID);
      }
      set
      {
        this[MengeFieldID] = value;
      }
    }
      
    
    /// <summary>
    /// Reads the Menge field as a plain decimal and is excluded from data binding and property
    /// grids. Use Menge wherever the value may be absent.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public System.Decimal MengeValue
    {
      get
      {
        return this.GetDecimal(MengeFieldID);
      }
    }        

    /// <summary>
    /// Raw bytes of the Timestamp field, hidden from binding and property grids in the same way as
    /// MengeValue.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public System.Byte[] Timestamp
    {
      get
      {
        return this.GetBytes(TimestampFieldID);
      }
      set
      {
        this[TimestampFieldID] = value;
      }
    }
        
    #endregion

    #region EntityItem overrides

    public override Type EntityType
    {
      get
      {
        return typeof(PpsFfRetourenMatChargenItem);
      }
    }

    #endregion

    #region Factory & Fetch Methods

    /// <summary>
    /// Only constructs the item with its key and assigns Adapter through the object initializer. No
    /// row is read, so the caller decides when the item is stored.
    /// </summary>
    public static PpsFfRetourenMatChargenItem Create(IEntityAdapter adapter, System.Int32 belId, System.Int32 belPosId, System.Int32 belIdFa, System.Int32 belPosIdFa, System.String retourart, System.String charge, System.Int16 mandant)
    {
      return new PpsFfRetourenMatChargenItem(belId, belPosId, belIdFa, belPosIdFa, retourart, charge, mandant) 
      {
       Adapter = adapter
      };
    }

    /// <summary>
    /// Delegates with uncommittedSnapshot set to false.
    /// </summary>
    public static PpsFfRetourenMatChargenItem Fetch(IEntityAdapter adapter, System.Int32 belId, System.Int32 belPosId, System.Int32 belIdFa, System.Int32 belPosIdFa, System.String retourart, System.String charge, System.Int16 mandant)
    {
      return PpsFfRetourenMatChargenItem.Fetch(adapter, belId, belPosId, belIdFa, belPosIdFa, retourart, charge, mandant, false);
    }

    /// <summary>
    /// Adds one clause for each of the seven key values, using the FieldID constants, so the query
    /// is limited to a single key combination.
    /// </summary>
    public static PpsFfRetourenMatChargenItem Fetch(IEntityAdapter adapter, System.Int32 belId, System.Int32 belPosId, System.Int32 belIdFa, System.Int32 belPosIdFa, System.String retourart, System.String charge, System.Int16 mandant, bool uncommittedSnapshot)
    {
      QueryParameterList qpl = new QueryParameterList();
      qpl.UncommittedSnapshot = uncommittedSnapshot;


      qpl.AddClauseParameter(BelIdFieldID, belId);

      qpl.AddClauseParameter(BelPosIdFieldID, belPosId);

      qpl.AddClauseParameter(BelIdFaFieldID, belIdFa);

      qpl.AddClauseParameter(BelPosIdFaFieldID, belPosIdFa);

      qpl.AddClauseParameter(RetourartFieldID, retourart);

      qpl.AddClauseParameter(ChargeFieldID, charge);

      qpl.AddClauseParameter(MandantFieldID, mandant);

      return PpsFfRetourenMatChargenItem.Fetch(adapter, qpl);
    }
  

    public static PpsFfRetourenMatChargenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<PpsFfRetourenMatChargenItem>(parameters);
    }
    
    /// <summary>
    /// Builds a key-only item whose Adapter is not set and passes it to TryDelete. It returns only
    /// the IsSucceeded flag of the result, so callers receive a bool and not the result object.
    /// </summary>
    public static bool Delete(IEntityAdapter adapter,System.Int32 belId, System.Int32 belPosId, System.Int32 belIdFa, System.Int32 belPosIdFa, System.String retourart, System.String charge, System.Int16 mandant)
    {
      PpsFfRetourenMatChargenItem item =  new PpsFfRetourenMatChargenItem(belId, belPosId, belIdFa, belPosIdFa, retourart, charge, mandant);
      return adapter.TryDelete(item).IsSucceeded;
    }
    #endregion

    #region CRUD overrides

   

    /// <summary>
    /// Left empty because this item declares no child sets, so there are no key values to push down
    /// to children.
    /// </summary>
    protected override void UpdateConstrainedData(IEntityItem childEntity)
    {
    }

    #endregion
  }
}
