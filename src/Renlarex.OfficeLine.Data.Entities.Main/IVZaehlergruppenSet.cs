/*
 * Holds these items and loads them for one Mandant or from a caller-built QueryParameterList, both
 * through adapter.Fetch. FindItem searches the items already held by the full key, with no adapter
 * involved.
 */
using Renlarex.Core.ComponentModel;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  [Serializable]
  public class IVZaehlergruppenSet : EntitySet<IVZaehlergruppenItem>
  {
    public IVZaehlergruppenSet()
    {
    }

    public override Type EntityType => typeof (IVZaehlergruppenItem);

    public static IVZaehlergruppenSet Fetch(IEntityAdapter adapter, short mandant) => IVZaehlergruppenSet.Fetch(adapter, mandant, false);

    /// <summary>
    /// Filters on Mandant only, so all rows of that Mandant are loaded.
    /// </summary>
    public static IVZaehlergruppenSet Fetch(
      IEntityAdapter adapter,
      short mandant,
      bool uncommittedSnapshot)
    {
      return IVZaehlergruppenSet.Fetch(adapter, new QueryParameterList()
      {
        UncommittedSnapshot = uncommittedSnapshot
      }.AddClauseParameter("Mandant", (object) mandant));
    }

    public static IVZaehlergruppenSet Fetch(
      IEntityAdapter adapter,
      QueryParameterList parameters)
    {
      return adapter.Fetch<IVZaehlergruppenSet>(parameters);
    }

    /// <summary>
    /// Matches all three key fields by equality and returns the first match from FindFirst.
    /// </summary>
    public IVZaehlergruppenItem FindItem(int zaehllisteID, short mandant, string zaehler)
    {
      PredicatePropertyCollection properties = new PredicatePropertyCollection();
      properties.AddEquals("ZaehllisteID", (object) zaehllisteID);
      properties.AddEquals("Mandant", (object) mandant);
      properties.AddEquals("Zaehler", (object) zaehler);
      return this.FindFirst(properties);
    }
  }
}
