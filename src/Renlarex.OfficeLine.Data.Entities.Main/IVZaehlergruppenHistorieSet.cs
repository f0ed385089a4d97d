/*
 * Holds the history items and loads them either for one Mandant or from a caller-built
 * QueryParameterList, both routed through adapter.Fetch. FindItem then searches the items held in
 * this set by the full three-part key, with no adapter involved.
 */
using Renlarex.Core.ComponentModel;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  [Serializable]
  public class IVZaehlergruppenHistorieSet : EntitySet<IVZaehlergruppenHistorieItem>
  {
    public IVZaehlergruppenHistorieSet()
    {
    }

    public override Type EntityType => typeof (IVZaehlergruppenHistorieItem);

    public static IVZaehlergruppenHistorieSet Fetch(
      IEntityAdapter adapter,
      short mandant)
    {
      return IVZaehlergruppenHistorieSet.Fetch(adapter, mandant, false);
    }

    /// <summary>
    /// Filters on Mandant alone, so every row of that Mandant is loaded; uncommittedSnapshot is
    /// carried on the parameter list.
    /// </summary>
    public static IVZaehlergruppenHistorieSet Fetch(
      IEntityAdapter adapter,
      short mandant,
      bool uncommittedSnapshot)
    {
      return IVZaehlergruppenHistorieSet.Fetch(adapter, new QueryParameterList()
      {
        UncommittedSnapshot = uncommittedSnapshot
      }.AddClauseParameter("Mandant", (object) mandant));
    }

    public static IVZaehlergruppenHistorieSet Fetch(
      IEntityAdapter adapter,
      QueryParameterList parameters)
    {
      return adapter.Fetch<IVZaehlergruppenHistorieSet>(parameters);
    }

    /// <summary>
    /// Adds an equality predicate for each of the three key fields and returns the first match that
    /// FindFirst finds among the items already held.
    /// </summary>
    public IVZaehlergruppenHistorieItem FindItem(
      int zaehllisteID,
      short mandant,
      string zaehler)
    {
      PredicatePropertyCollection properties = new PredicatePropertyCollection();
      properties.AddEquals("ZaehllisteID", (object) zaehllisteID);
      properties.AddEquals("Mandant", (object) mandant);
      properties.AddEquals("Zaehler", (object) zaehler);
      return this.FindFirst(properties);
    }
  }
}
