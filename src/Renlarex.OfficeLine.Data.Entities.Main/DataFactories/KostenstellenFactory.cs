/*
 * Forwards create, fetch, delete and list calls for KostenstellenItem records, keyed by the string
 * kstStelle and mandant, to static members of KostenstellenItem and KostenstellenSet with the
 * base-class Adapter.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class KostenstellenFactory : EntityFactory<KostenstellenItem, KostenstellenSet>
  {
    public KostenstellenFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }
    
    /// <summary>
    /// The key passes through unchanged; the factory adds no checks of its own.
    /// </summary>
    public KostenstellenItem Create(string kstStelle, short mandant)
    {
      return KostenstellenItem.Create(Adapter, kstStelle, mandant);
    }
    
    public KostenstellenItem GetItem(string kstStelle, short mandant)
    {
      return KostenstellenItem.Fetch(Adapter, kstStelle, mandant);
    }
    
    /// <summary>
    /// Passes uncommittedSnapshot through; the overload above leaves the default to the item type.
    /// </summary>
    public KostenstellenItem GetItem(string kstStelle, short mandant, bool uncommittedSnapshot)
    {
      return KostenstellenItem.Fetch(Adapter, kstStelle, mandant, uncommittedSnapshot);
    }
    
    /// <summary>
    /// Returns the item type's Delete result.
    /// </summary>
    public Boolean Delete(string kstStelle, short mandant)
    {
      return KostenstellenItem.Delete(Adapter, kstStelle, mandant);
    }
    
    /// <summary>
    /// Filters by mandant only.
    /// </summary>
    public KostenstellenSet GetList(short mandant)
    {
      return KostenstellenSet.Fetch(Adapter, mandant);
    }
    
    public KostenstellenSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return KostenstellenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
  }
}
