/*
 * Represents one serial number row of a material return, keyed by BelId, BelPosId, BelIdFa,
 * BelPosIdFa, Retourart, SerienNr and Mandant, with an optional SerienNrFather and a Timestamp.
 * Properties read through EntityItem's typed getters and write through the indexer, both keyed by
 * the FieldID constants. Create, Fetch and Delete address one row by the full seven-value key. A
 * parent PpsFfRetourenMatItem copies every key value except SerienNr into this item through its
 * UpdateConstrainedData.
 */
using System;
using Renlarex.Core.ComponentModel;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  [Serializable]
  public partial class PpsFfRetourenMatSerienNrItem : EntityItem
  {
    #region Constructors

    public PpsFfRetourenMatSerienNrItem()
      : base()
    {
    }

    /// <summary>
    /// Assigns only the seven key fields. SerienNrFather and Timestamp are not assigned here.
    /// </summary>
    public PpsFfRetourenMatSerienNrItem(System.Int32 belId, System.Int32 belPosId, System.Int32 belIdFa, System.Int32 belPosIdFa, System.String retourart, System.String serienNr, System.Int16 mandant)
      : this()
    {
    this.BelId = belId;
    this.BelPosId = belPosId;
    this.BelIdFa = belIdFa;
    this.BelPosIdFa = belPosIdFa;
    this.Retourart = retourart;
    this.SerienNr = serienNr;
    this.Mandant = mandant;
    }

    /// <summary>
    /// Runs the default constructor and then copies every value from source through Clone.
    /// </summary>
    public PpsFfRetourenMatSerienNrItem(PpsFfRetourenMatSerienNrItem source)
      : this()
    {
      this.Clone(source);
    }

    #endregion

    #region Properties

    /// <summary>
    /// These constants are shared by the getters, the setters and the Fetch clauses. Changing one
    /// alters the field name used in all three places.
    /// </summary>
    public const string BelIdFieldID = "BelId";

    public const string BelPosIdFieldID = "BelPosId";

    public const string BelIdFaFieldID = "BelIdFa";

    public const string BelPosIdFaFieldID = "BelPosIdFa";

    public const string RetourartFieldID = "Retourart";

    public const string SerienNrFieldID = "SerienNr";

    public const string MandantFieldID = "Mandant";

    public const string SerienNrFatherFieldID = "SerienNrFather";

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
        

    public System.String SerienNr
    {
      get
      {
        return this.GetString(SerienNrFieldID);
      }
      set
      {
        this[SerienNrFieldID] = value;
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
    /// Read with GetNullableString, whereas SerienNrFatherValue reads the same field with
    /// GetString. The setter writes through the indexer in both cases.
    /// </summary>
    public System.String SerienNrFather
    {
      get
      {
        return this.GetNullableString(SerienNrFatherFieldID);
      }
      set
      {
        this[SerienNrFatherFieldID] = value;
      }
    }
      
    
    /// <summary>
    /// Hidden from binding and property grids. SerienNrFather is the form meant for binding.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public System.String SerienNrFatherValue
    {
      get
      {
        return this.GetString(SerienNrFatherFieldID);
      }
    }        

    /// <summary>
    /// Raw bytes of the Timestamp field, hidden from binding and property grids.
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
        return typeof(PpsFfRetourenMatSerienNrItem);
      }
    }

    #endregion

    #region Factory & Fetch Methods

    /// <summary>
    /// Only constructs the item with its key and assigns Adapter. No row is read.
    /// </summary>
    public static PpsFfRetourenMatSerienNrItem Create(IEntityAdapter adapter, System.Int32 belId, System.Int32 belPosId, System.Int32 belIdFa, System.Int32 belPosIdFa, System.String retourart, System.String serienNr, System.Int16 mandant)
    {
      return new PpsFfRetourenMatSerienNrItem(belId, belPosId, belIdFa, belPosIdFa, retourart, serienNr, mandant) 
      {
       Adapter = adapter
      };
    }

    /// <summary>
    /// Delegates with uncommittedSnapshot set to false.
    /// </summary>
    public static PpsFfRetourenMatSerienNrItem Fetch(IEntityAdapter adapter, System.Int32 belId, System.Int32 belPosId, System.Int32 belIdFa, System.Int32 belPosIdFa, System.String retourart, System.String serienNr, System.Int16 mandant)
    {
      return PpsFfRetourenMatSerienNrItem.Fetch(adapter, belId, belPosId, belIdFa, belPosIdFa, retourart, serienNr, mandant, false);
    }

    /// <summary>
    /// Adds one clause for each of the seven key values, including SerienNr, so the query targets
    /// one key combination.
    /// </summary>
    public static PpsFfRetourenMatSerienNrItem Fetch(IEntityAdapter adapter, System.Int32 belId, System.Int32 belPosId, System.Int32 belIdFa, System.Int32 belPosIdFa, System.String retourart, System.String serienNr, System.Int16 mandant, bool uncommittedSnapshot)
    {
      QueryParameterList qpl = new QueryParameterList();
      qpl.UncommittedSnapshot = uncommittedSnapshot;


      qpl.AddClauseParameter(BelIdFieldID, belId);

      qpl.AddClauseParameter(BelPosIdFieldID, belPosId);

      qpl.AddClauseParameter(BelIdFaFieldID, belIdFa);

      qpl.AddClauseParameter(BelPosIdFaFieldID, belPosIdFa);

      qpl.AddClauseParameter(RetourartFieldID, retourart);

      qpl.AddClauseParameter(SerienNrFieldID, serienNr);

      qpl.AddClauseParameter(MandantFieldID, mandant);

      return PpsFfRetourenMatSerienNrItem.Fetch(adapter, qpl);
    }
  

    public static PpsFfRetourenMatSerienNrItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<PpsFfRetourenMatSerienNrItem>(parameters);
    }
    
    /// <summary>
    /// Builds a key-only item without an Adapter, passes it to TryDelete and returns only the
    /// IsSucceeded flag.
    /// </summary>
    public static bool Delete(IEntityAdapter adapter,System.Int32 belId, System.Int32 belPosId, System.Int32 belIdFa, System.Int32 belPosIdFa, System.String retourart, System.String serienNr, System.Int16 mandant)
    {
      PpsFfRetourenMatSerienNrItem item =  new PpsFfRetourenMatSerienNrItem(belId, belPosId, belIdFa, belPosIdFa, retourart, serienNr, mandant);
      return adapter.TryDelete(item).IsSucceeded;
    }
    #endregion

    #region CRUD overrides

   

    /// <summary>
    /// Left empty because this item declares no child sets whose keys would need updating.
    /// </summary>
    protected override void UpdateConstrainedData(IEntityItem childEntity)
    {
    }

    #endregion
  }
}
