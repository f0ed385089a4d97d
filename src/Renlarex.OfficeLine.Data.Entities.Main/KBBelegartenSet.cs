/*
 * Holds these items and loads them for one Mandant or from a caller-built QueryParameterList
 * through adapter.Fetch. FindItem searches the items already held by Belegart and Mandant.
 */
using Renlarex.Core.ComponentModel;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  [Serializable]
  public class KBBelegartenSet : EntitySet<KBBelegartenItem>
  {
    public KBBelegartenSet()
    {
    }

    public override Type EntityType => typeof (KBBelegartenItem);

    public static KBBelegartenSet Fetch(IEntityAdapter adapter, short mandant) => KBBelegartenSet.Fetch(adapter, mandant, false);

    /// <summary>
    /// Filters on Mandant only, so every Belegart of that Mandant is loaded.
    /// </summary>
    public static KBBelegartenSet Fetch(
      IEntityAdapter adapter,
      short mandant,
      bool uncommittedSnapshot)
    {
      return KBBelegartenSet.Fetch(adapter, new QueryParameterList()
      {
        UncommittedSnapshot = uncommittedSnapshot
      }.AddClauseParameter("Mandant", (object) mandant));
    }

    public static KBBelegartenSet Fetch(
      IEntityAdapter adapter,
      QueryParameterList parameters)
    {
      return adapter.Fetch<KBBelegartenSet>(parameters);
    }

    /// <summary>
    /// Equality on both key fields; returns the first match FindFirst finds among the items held.
    /// </summary>
    public KBBelegartenItem FindItem(string belegart, short mandant)
    {
      PredicatePropertyCollection properties = new PredicatePropertyCollection();
      properties.AddEquals("Belegart", (object) belegart);
      properties.AddEquals("Mandant", (object) mandant);
      return this.FindFirst(properties);
    }
  }
}
