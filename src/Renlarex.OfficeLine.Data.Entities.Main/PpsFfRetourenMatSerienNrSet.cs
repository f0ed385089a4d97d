/*
 * Loads and searches collections of PpsFfRetourenMatSerienNrItem rows. The static Fetch overloads
 * each build a QueryParameterList and converge on the overload that calls adapter.Fetch, while
 * FindItem filters only the rows already loaded.
 * PpsFfRetourenMatItem.GetRelatedPpsFfRetourenMatSerienNr calls the six-key overload to load the
 * serial numbers under one material return.
 */
using System;
using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  [Serializable]
  public partial class PpsFfRetourenMatSerienNrSet : EntitySet<PpsFfRetourenMatSerienNrItem>
  {
    #region Constructors

    public PpsFfRetourenMatSerienNrSet()
      : base()
    {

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

    #region "Factory & Fetch Methods: General methods, which work much like a constructor"

   /// <summary>
   /// Defaults uncommittedSnapshot to false and fetches every serial number row of the given
   /// Mandant.
   /// </summary>
   public static PpsFfRetourenMatSerienNrSet Fetch(IEntityAdapter adapter, Int16 mandant)
    {
      return PpsFfRetourenMatSerienNrSet.Fetch(adapter, mandant, false);
    }

    public static PpsFfRetourenMatSerienNrSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
    {
      QueryParameterList qpl = new QueryParameterList();
      qpl.UncommittedSnapshot = uncommittedSnapshot;


      qpl.AddClauseParameter("Mandant", mandant);

      return PpsFfRetourenMatSerienNrSet.Fetch(adapter, qpl);
    }

    public static PpsFfRetourenMatSerienNrSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<PpsFfRetourenMatSerienNrSet>(parameters);
    }

    /// <summary>
    /// Matches on all seven key values, including SerienNr, without issuing a query. A row that was
    /// never fetched into this set is not found.
    /// </summary>
    public PpsFfRetourenMatSerienNrItem FindItem(System.Int32 belId, System.Int32 belPosId, System.Int32 belIdFa, System.Int32 belPosIdFa, System.String retourart, System.String serienNr, System.Int16 mandant)
    {


      PredicatePropertyCollection conditions = new PredicatePropertyCollection();
      conditions.AddEquals("BelId", belId);
      conditions.AddEquals("BelPosId", belPosId);
      conditions.AddEquals("BelIdFa", belIdFa);
      conditions.AddEquals("BelPosIdFa", belPosIdFa);
      conditions.AddEquals("Retourart", retourart);
      conditions.AddEquals("SerienNr", serienNr);
      conditions.AddEquals("Mandant", mandant);


      return this.FindFirst(conditions);
    }

    /// <summary>
    /// Leaves out SerienNr, so the result holds every serial number row under one parent key. The
    /// literal clause names must keep matching the item's FieldID constants.
    /// </summary>
    public static PpsFfRetourenMatSerienNrSet Fetch(IEntityAdapter adapter, System.Int32 belId, System.Int32 belPosId, System.Int32 belIdFa, System.Int32 belPosIdFa, System.String retourart, System.Int16 mandant, bool uncommittedSnapshot)
    {
      QueryParameterList qpl = new QueryParameterList();
      qpl.UncommittedSnapshot = uncommittedSnapshot;


      qpl.AddClauseParameter("BelId", belId);

      qpl.AddClauseParameter("BelPosId", belPosId);

      qpl.AddClauseParameter("BelIdFa", belIdFa);

      qpl.AddClauseParameter("BelPosIdFa", belPosIdFa);

      qpl.AddClauseParameter("Retourart", retourart);

      qpl.AddClauseParameter("Mandant", mandant);

      return PpsFfRetourenMatSerienNrSet.Fetch(adapter, qpl);
    }
    #endregion
  }
}
