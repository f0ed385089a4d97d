/*
 * Represents one material return row keyed by BelId, BelPosId, BelIdFa, BelPosIdFa, Retourart and
 * Mandant, with nullable detail fields and a Timestamp. It is also the parent of two child sets,
 * one of batch rows and one of serial number rows. The Related properties load each child set on
 * first read by this item's key and cache it in Container, so later reads return the same
 * instance. UpdateConstrainedData keeps a child's key aligned by copying the six parent key values
 * into it. Create, Fetch and Delete address a single row by its full key.
 */
using System;
using Renlarex.Core.ComponentModel;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  [Serializable]
  public partial class PpsFfRetourenMatItem : EntityItem
  {
    #region Constructors

    public PpsFfRetourenMatItem()
      : base()
    {
    }

    /// <summary>
    /// Assigns only the six key fields. The detail fields are left for loading or for later
    /// assignment.
    /// </summary>
    public PpsFfRetourenMatItem(System.Int32 belId, System.Int32 belPosId, System.Int32 belIdFa, System.Int32 belPosIdFa, System.String retourart, System.Int16 mandant)
      : this()
    {
    this.BelId = belId;
    this.BelPosId = belPosId;
    this.BelIdFa = belIdFa;
    this.BelPosIdFa = belPosIdFa;
    this.Retourart = retourart;
    this.Mandant = mandant;
    }

    /// <summary>
    /// Runs the default constructor and then copies every value from source through Clone.
    /// </summary>
    public PpsFfRetourenMatItem(PpsFfRetourenMatItem source)
      : this()
    {
      this.Clone(source);
    }

    #endregion

    #region Properties

    /// <summary>
    /// The key field names come first and the detail fields follow. Fetch reuses the key constants,
    /// while PpsFfRetourenMatChargenSet and PpsFfRetourenMatSerienNrSet spell the same names as
    /// string literals.
    /// </summary>
    public const string BelIdFieldID = "BelId";

    public const string BelPosIdFieldID = "BelPosId";

    public const string BelIdFaFieldID = "BelIdFa";

    public const string BelPosIdFaFieldID = "BelPosIdFa";

    public const string RetourartFieldID = "Retourart";

    public const string MandantFieldID = "Mandant";

    public const string RueckmeldungIdFieldID = "RueckmeldungId";

    public const string MaterialteileartFieldID = "Materialteileart";

    public const string MengeFieldID = "Menge";

    public const string NachweispflichtFieldID = "Nachweispflicht";

    public const string ChargenpflichtFieldID = "Chargenpflicht";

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
        

    public System.Int32? RueckmeldungId
    {
      get
      {
        return this.GetNullableInt32(RueckmeldungIdFieldID);
      }
      set
      {
        this[RueckmeldungIdFieldID] = value;
      }
    }
      
    
    /// <summary>
    /// Non-nullable read of RueckmeldungId that is hidden from binding and property grids. The
    /// nullable RueckmeldungId is the property meant for binding.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public System.Int32 RueckmeldungIdValue
    {
      get
      {
        return this.GetInt32(RueckmeldungIdFieldID);
      }
    }        

    public System.String Materialteileart
    {
      get
      {
        return this.GetString(MaterialteileartFieldID);
      }
      set
      {
        this[MaterialteileartFieldID] = value;
      }
    }
        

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
    /// Nachweispflicht and Chargenpflicht are Int16 fields that follow the same pattern as Menge: a
    /// nullable bound property paired with a hidden plain Value reader.
    /// </summary>
    public System.Int16? Nachweispflicht
    {
      get
      {
        return this.GetNullableInt16(NachweispflichtFieldID);
      }
      set
      {
        this[NachweispflichtFieldID] = value;
      }
    }
      
    
    [HiddenForDataBinding]
    [Browsable(false)]
    public System.Int16 NachweispflichtValue
    {
      get
      {
        return this.GetInt16(NachweispflichtFieldID);
      }
    }        

    public System.Int16? Chargenpflicht
    {
      get
      {
        return this.GetNullableInt16(ChargenpflichtFieldID);
      }
      set
      {
        this[ChargenpflichtFieldID] = value;
      }
    }
      
    
    [HiddenForDataBinding]
    [Browsable(false)]
    public System.Int16 ChargenpflichtValue
    {
      get
      {
        return this.GetInt16(ChargenpflichtFieldID);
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
        return typeof(PpsFfRetourenMatItem);
      }
    }

    #endregion

    #region Factory & Fetch Methods

    /// <summary>
    /// Only constructs the item with its key and assigns Adapter. No row is read.
    /// </summary>
    public static PpsFfRetourenMatItem Create(IEntityAdapter adapter, System.Int32 belId, System.Int32 belPosId, System.Int32 belIdFa, System.Int32 belPosIdFa, System.String retourart, System.Int16 mandant)
    {
      return new PpsFfRetourenMatItem(belId, belPosId, belIdFa, belPosIdFa, retourart, mandant) 
      {
       Adapter = adapter
      };
    }

    /// <summary>
    /// Delegates with uncommittedSnapshot set to false.
    /// </summary>
    public static PpsFfRetourenMatItem Fetch(IEntityAdapter adapter, System.Int32 belId, System.Int32 belPosId, System.Int32 belIdFa, System.Int32 belPosIdFa, System.String retourart, System.Int16 mandant)
    {
      return PpsFfRetourenMatItem.Fetch(adapter, belId, belPosId, belIdFa, belPosIdFa, retourart, mandant, false);
    }

    /// <summary>
    /// Adds a clause for each of the six key values, so the query targets one key combination.
    /// </summary>
    public static PpsFfRetourenMatItem Fetch(IEntityAdapter adapter, System.Int32 belId, System.Int32 belPosId, System.Int32 belIdFa, System.Int32 belPosIdFa, System.String retourart, System.Int16 mandant, bool uncommittedSnapshot)
    {
      QueryParameterList qpl = new QueryParameterList();
      qpl.UncommittedSnapshot = uncommittedSnapshot;


      qpl.AddClauseParameter(BelIdFieldID, belId);

      qpl.AddClauseParameter(BelPosIdFieldID, belPosId);

      qpl.AddClauseParameter(BelIdFaFieldID, belIdFa);

      qpl.AddClauseParameter(BelPosIdFaFieldID, belPosIdFa);

      qpl.AddClauseParameter(RetourartFieldID, retourart);

      qpl.AddClauseParameter(MandantFieldID, mandant);

      return PpsFfRetourenMatItem.Fetch(adapter, qpl);
    }
  

    public static PpsFfRetourenMatItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<PpsFfRetourenMatItem>(parameters);
    }
    
    /// <summary>
    /// Passes a key-only item whose Adapter is not set to TryDelete and returns the IsSucceeded
    /// flag. The two child sets of the row are not touched by this method.
    /// </summary>
    public static bool Delete(IEntityAdapter adapter,System.Int32 belId, System.Int32 belPosId, System.Int32 belIdFa, System.Int32 belPosIdFa, System.String retourart, System.Int16 mandant)
    {
      PpsFfRetourenMatItem item =  new PpsFfRetourenMatItem(belId, belPosId, belIdFa, belPosIdFa, retourart, mandant);
      return adapter.TryDelete(item).IsSucceeded;
    }
    #endregion

    #region CRUD overrides

    /// <summary>
    /// Loads the batch rows for this key on first read and caches the set in Container under the
    /// name RelatedPpsFfRetourenMatChargen. GetChild and AddChild must use the same literal; if
    /// only one were changed, the cache lookup would miss and every read would fetch the set again.
    /// </summary>
    [TypeContained(typeof(PpsFfRetourenMatChargenItem))]
    public PpsFfRetourenMatChargenSet RelatedPpsFfRetourenMatChargen
    {
      get 
      {
        PpsFfRetourenMatChargenSet related = (PpsFfRetourenMatChargenSet)this.Container.GetChild("RelatedPpsFfRetourenMatChargen");
        if (related == null)
        {
          related = this.GetRelatedPpsFfRetourenMatChargen();
          // Links the set back to this item before it is cached, so the cached instance already
          // carries its parent.
          related.Parent = this;
          this.Container.AddChild("RelatedPpsFfRetourenMatChargen", related);
        }
        return related;
      }
    }

    /// <summary>
    /// Uses the same lazy caching as RelatedPpsFfRetourenMatChargen, under its own container key
    /// RelatedPpsFfRetourenMatSerienNr.
    /// </summary>
    [TypeContained(typeof(PpsFfRetourenMatSerienNrItem))]
    public PpsFfRetourenMatSerienNrSet RelatedPpsFfRetourenMatSerienNr
    {
      get 
      {
        PpsFfRetourenMatSerienNrSet related = (PpsFfRetourenMatSerienNrSet)this.Container.GetChild("RelatedPpsFfRetourenMatSerienNr");
        if (related == null)
        {
          related = this.GetRelatedPpsFfRetourenMatSerienNr();
          related.Parent = this;
          this.Container.AddChild("RelatedPpsFfRetourenMatSerienNr", related);
        }
        return related;
      }
    }

    /// <summary>
    /// For an item in the New state it returns an empty set and runs no query. Otherwise it fetches
    /// by the six key values with uncommittedSnapshot false. Calling it directly bypasses the
    /// Container cache and returns a new set on each call.
    /// </summary>
    public PpsFfRetourenMatChargenSet GetRelatedPpsFfRetourenMatChargen()
    {
      if(this.State == EntityDataState.New)
      {
        return new PpsFfRetourenMatChargenSet();
      }
      return PpsFfRetourenMatChargenSet.Fetch(this.Adapter,this.BelId, this.BelPosId, this.BelIdFa, this.BelPosIdFa, this.Retourart, this.Mandant, false);
    }

    /// <summary>
    /// Follows the same New-state check and six-key query as GetRelatedPpsFfRetourenMatChargen, but
    /// for serial number rows.
    /// </summary>
    public PpsFfRetourenMatSerienNrSet GetRelatedPpsFfRetourenMatSerienNr()
    {
      if(this.State == EntityDataState.New)
      {
        return new PpsFfRetourenMatSerienNrSet();
      }
      return PpsFfRetourenMatSerienNrSet.Fetch(this.Adapter,this.BelId, this.BelPosId, this.BelIdFa, this.BelPosIdFa, this.Retourart, this.Mandant, false);
    }
    
    /// <summary>
    /// Copies the six parent key values into a batch or serial number child and leaves the child's
    /// own Charge or SerienNr unchanged. For example, a parent with BelId 10, BelPosId 2 and
    /// Retourart A gives the child those same three values. A child of any other type passes
    /// through unchanged.
    /// </summary>
    protected override void UpdateConstrainedData(IEntityItem childEntity)
    {
       if(childEntity is PpsFfRetourenMatChargenItem)
      {
        ((PpsFfRetourenMatChargenItem)childEntity).BelId = this.BelId;

        ((PpsFfRetourenMatChargenItem)childEntity).BelPosId = this.BelPosId;

        ((PpsFfRetourenMatChargenItem)childEntity).BelIdFa = this.BelIdFa;

        ((PpsFfRetourenMatChargenItem)childEntity).BelPosIdFa = this.BelPosIdFa;

        ((PpsFfRetourenMatChargenItem)childEntity).Retourart = this.Retourart;

        ((PpsFfRetourenMatChargenItem)childEntity).Mandant = this.Mandant;

         // Returns as soon as one type matched, so the serial number test is skipped for a batch
         // child.
         return;
      }
      if(childEntity is PpsFfRetourenMatSerienNrItem)
      {
        ((PpsFfRetourenMatSerienNrItem)childEntity).BelId = this.BelId;

        ((PpsFfRetourenMatSerienNrItem)childEntity).BelPosId = this.BelPosId;

        ((PpsFfRetourenMatSerienNrItem)childEntity).BelIdFa = this.BelIdFa;

        ((PpsFfRetourenMatSerienNrItem)childEntity).BelPosIdFa = this.BelPosIdFa;

        ((PpsFfRetourenMatSerienNrItem)childEntity).Retourart = this.Retourart;

        ((PpsFfRetourenMatSerienNrItem)childEntity).Mandant = this.Mandant;

         return;
      }
    }

    #endregion
  }
}
