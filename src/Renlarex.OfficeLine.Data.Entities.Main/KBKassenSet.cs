/*
 * Holds these items and loads them for one Mandant or from a caller-built QueryParameterList
 * through adapter.Fetch. FindItem searches the loaded items by Kasse and Mandant.
 */
using Renlarex.Core.ComponentModel;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  [Serializable]
  public class KBKassenSet : EntitySet<KBKassenItem>
  {
    public KBKassenSet()
    {
    }

    public override Type EntityType => typeof (KBKassenItem);

    public static KBKassenSet Fetch(IEntityAdapter adapter, short mandant) => KBKassenSet.Fetch(adapter, mandant, false);

    /// <summary>
    /// Filters on Mandant only, so every Kasse of that Mandant is loaded.
    /// </summary>
    public static KBKassenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
    {
      return KBKassenSet.Fetch(adapter, new QueryParameterList()
      {
        UncommittedSnapshot = uncommittedSnapshot
      }.AddClauseParameter("Mandant", (object) mandant));
    }

    public static KBKassenSet Fetch(
      IEntityAdapter adapter,
      QueryParameterList parameters)
    {
      return adapter.Fetch<KBKassenSet>(parameters);
    }

    /// <summary>
    /// Equality predicates on both key fields; returns the first match from FindFirst among the
    /// items held.
    /// </summary>
    public KBKassenItem FindItem(string kasse, short mandant)
    {
      PredicatePropertyCollection properties = new PredicatePropertyCollection();
      properties.AddEquals("Kasse", (object) kasse);
      properties.AddEquals("Mandant", (object) mandant);
      return this.FindFirst(properties);
    }
  }
}
