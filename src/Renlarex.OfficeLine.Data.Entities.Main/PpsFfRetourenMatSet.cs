/*
 * Loads and searches collections of PpsFfRetourenMatItem rows. The static Fetch overloads build a
 * QueryParameterList and end in the overload that calls adapter.Fetch, while FindItem searches
 * only the rows already in the set.
 */
using System;
using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  [Serializable]
  public partial class PpsFfRetourenMatSet : EntitySet<PpsFfRetourenMatItem>
  {
    #region Constructors

    public PpsFfRetourenMatSet()
      : base()
    {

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

    #region "Factory & Fetch Methods: General methods, which work much like a constructor"

   /// <summary>
   /// Defaults uncommittedSnapshot to false and fetches every material return row of the given
   /// Mandant.
   /// </summary>
   public static PpsFfRetourenMatSet Fetch(IEntityAdapter adapter, Int16 mandant)
    {
      return PpsFfRetourenMatSet.Fetch(adapter, mandant, false);
    }

    public static PpsFfRetourenMatSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
    {
      QueryParameterList qpl = new QueryParameterList();
      qpl.UncommittedSnapshot = uncommittedSnapshot;


      qpl.AddClauseParameter("Mandant", mandant);

      return PpsFfRetourenMatSet.Fetch(adapter, qpl);
    }

    public static PpsFfRetourenMatSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<PpsFfRetourenMatSet>(parameters);
    }

    /// <summary>
    /// Matches on all six key values without a query, so it can only find rows loaded by an earlier
    /// Fetch.
    /// </summary>
    public PpsFfRetourenMatItem FindItem(System.Int32 belId, System.Int32 belPosId, System.Int32 belIdFa, System.Int32 belPosIdFa, System.String retourart, System.Int16 mandant)
    {


      PredicatePropertyCollection conditions = new PredicatePropertyCollection();
      conditions.AddEquals("BelId", belId);
      conditions.AddEquals("BelPosId", belPosId);
      conditions.AddEquals("BelIdFa", belIdFa);
      conditions.AddEquals("BelPosIdFa", belPosIdFa);
      conditions.AddEquals("Retourart", retourart);
      conditions.AddEquals("Mandant", mandant);


      return this.FindFirst(conditions);
    }

    /// <summary>
    /// Filters only by BelId, BelPosId and Mandant, so the result spans every BelIdFa, BelPosIdFa
    /// and Retourart of that position. For BelId 7 and BelPosId 2 it returns all material return
    /// rows of that position, whatever their Retourart.
    /// </summary>
    public static PpsFfRetourenMatSet Fetch(IEntityAdapter adapter, System.Int32 belId, System.Int32 belPosId, System.Int16 mandant, bool uncommittedSnapshot)
    {
      QueryParameterList qpl = new QueryParameterList();
      qpl.UncommittedSnapshot = uncommittedSnapshot;


      qpl.AddClauseParameter("BelId", belId);

      qpl.AddClauseParameter("BelPosId", belPosId);

      qpl.AddClauseParameter("Mandant", mandant);

      return PpsFfRetourenMatSet.Fetch(adapter, qpl);
    }
    #endregion
  }
}
