/*
 * Loads and searches collections of PpsFfRetourenLgSerienNrItem rows. Each static Fetch overload
 * builds a QueryParameterList of clause values and ends in the overload that passes it to
 * adapter.Fetch. FindItem works differently: it searches only the rows already held in this set
 * and issues no query.
 */
using System;
using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  [Serializable]
  public partial class PpsFfRetourenLgSerienNrSet : EntitySet<PpsFfRetourenLgSerienNrItem>
  {
    #region Constructors

    public PpsFfRetourenLgSerienNrSet()
      : base()
    {

    }
    #endregion

    #region EntityItem overrides

    /// <summary>
    /// Returns the item class the set holds, which is the same type as the generic argument of
    /// EntitySet.
    /// </summary>
    public override Type EntityType
    {
      get
      {
        return typeof(PpsFfRetourenLgSerienNrItem);
      }
    }

    #endregion

    #region "Factory & Fetch Methods: General methods, which work much like a constructor"

   /// <summary>
   /// Passes false for uncommittedSnapshot, so callers of the short form never request that mode
   /// and get every row of the given Mandant.
   /// </summary>
   public static PpsFfRetourenLgSerienNrSet Fetch(IEntityAdapter adapter, Int16 mandant)
    {
      return PpsFfRetourenLgSerienNrSet.Fetch(adapter, mandant, false);
    }

    public static PpsFfRetourenLgSerienNrSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
    {
      QueryParameterList qpl = new QueryParameterList();
      qpl.UncommittedSnapshot = uncommittedSnapshot;


      qpl.AddClauseParameter("Mandant", mandant);

      return PpsFfRetourenLgSerienNrSet.Fetch(adapter, qpl);
    }

    public static PpsFfRetourenLgSerienNrSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<PpsFfRetourenLgSerienNrSet>(parameters);
    }

    /// <summary>
    /// Matches in memory on all five key values, including SerienNr, so it can only find rows that
    /// an earlier Fetch loaded into this set.
    /// </summary>
    public PpsFfRetourenLgSerienNrItem FindItem(System.Int32 belId, System.Int32 belPosId, System.Int32 platzId, System.String serienNr, System.Int16 mandant)
    {


      PredicatePropertyCollection conditions = new PredicatePropertyCollection();
      conditions.AddEquals("BelId", belId);
      conditions.AddEquals("BelPosId", belPosId);
      conditions.AddEquals("PlatzId", platzId);
      conditions.AddEquals("SerienNr", serienNr);
      conditions.AddEquals("Mandant", mandant);


      return this.FindFirst(conditions);
    }

    /// <summary>
    /// Filters by BelId, BelPosId, PlatzId and Mandant but not by SerienNr. The result therefore
    /// holds every serial number row for that combination; for BelId 5, BelPosId 1 and PlatzId 3 it
    /// returns all serial numbers stored there.
    /// </summary>
    public static PpsFfRetourenLgSerienNrSet Fetch(IEntityAdapter adapter, System.Int32 belId, System.Int32 belPosId, System.Int32 platzId, System.Int16 mandant, bool uncommittedSnapshot)
    {
      QueryParameterList qpl = new QueryParameterList();
      qpl.UncommittedSnapshot = uncommittedSnapshot;


      qpl.AddClauseParameter("BelId", belId);

      qpl.AddClauseParameter("BelPosId", belPosId);

      qpl.AddClauseParameter("PlatzId", platzId);

      qpl.AddClauseParameter("Mandant", mandant);

      return PpsFfRetourenLgSerienNrSet.Fetch(adapter, qpl);
    }
    #endregion
  }
}
