/*
 * Loads and searches collections of PpsFfRetourenMatChargenItem rows. The static Fetch overloads
 * each build a QueryParameterList and converge on the overload that calls adapter.Fetch, while
 * FindItem filters only the rows already loaded.
 * PpsFfRetourenMatItem.GetRelatedPpsFfRetourenMatChargen calls the six-key overload to load the
 * batch rows under one material return.
 */
using System;
using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  [Serializable]
  public partial class PpsFfRetourenMatChargenSet : EntitySet<PpsFfRetourenMatChargenItem>
  {
    #region Constructors

    public PpsFfRetourenMatChargenSet()
      : base()
    {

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

    #region "Factory & Fetch Methods: General methods, which work much like a constructor"

   /// <summary>
   /// Defaults uncommittedSnapshot to false and fetches every batch row of the given Mandant.
   /// </summary>
   public static PpsFfRetourenMatChargenSet Fetch(IEntityAdapter adapter, Int16 mandant)
    {
      return PpsFfRetourenMatChargenSet.Fetch(adapter, mandant, false);
    }

    public static PpsFfRetourenMatChargenSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
    {
      QueryParameterList qpl = new QueryParameterList();
      qpl.UncommittedSnapshot = uncommittedSnapshot;


      qpl.AddClauseParameter("Mandant", mandant);

      return PpsFfRetourenMatChargenSet.Fetch(adapter, qpl);
    }

    public static PpsFfRetourenMatChargenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<PpsFfRetourenMatChargenSet>(parameters);
    }

    /// <summary>
    /// Matches on all seven key values, including Charge, without issuing a query. A row that was
    /// never fetched into this set is therefore not found.
    /// </summary>
    public PpsFfRetourenMatChargenItem FindItem(System.Int32 belId, System.Int32 belPosId, System.Int32 belIdFa, System.Int32 belPosIdFa, System.String retourart, System.String charge, System.Int16 mandant)
    {


      PredicatePropertyCollection conditions = new PredicatePropertyCollection();
      conditions.AddEquals("BelId", belId);
      conditions.AddEquals("BelPosId", belPosId);
      conditions.AddEquals("BelIdFa", belIdFa);
      conditions.AddEquals("BelPosIdFa", belPosIdFa);
      conditions.AddEquals("Retourart", retourart);
      conditions.AddEquals("Charge", charge);
      conditions.AddEquals("Mandant", mandant);


      return this.FindFirst(conditions);
    }

    /// <summary>
    /// Leaves out Charge, so the result holds every batch row under one parent key. The literal
    /// clause names spell the same strings as the item's FieldID constants and must stay equal to
    /// them.
    /// </summary>
    public static PpsFfRetourenMatChargenSet Fetch(IEntityAdapter adapter, System.Int32 belId, System.Int32 belPosId, System.Int32 belIdFa, System.Int32 belPosIdFa, System.String retourart, System.Int16 mandant, bool uncommittedSnapshot)
    {
      QueryParameterList qpl = new QueryParameterList();
      qpl.UncommittedSnapshot = uncommittedSnapshot;


      qpl.AddClauseParameter("BelId", belId);

      qpl.AddClauseParameter("BelPosId", belPosId);

      qpl.AddClauseParameter("BelIdFa", belIdFa);

      qpl.AddClauseParameter("BelPosIdFa", belPosIdFa);

      qpl.AddClauseParameter("Retourart", retourart);

      qpl.AddClauseParameter("Mandant", mandant);

      return PpsFfRetourenMatChargenSet.Fetch(adapter, qpl);
    }
    #endregion
  }
}
