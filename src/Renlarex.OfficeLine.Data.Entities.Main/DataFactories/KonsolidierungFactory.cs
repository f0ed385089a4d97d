/*
 * Forwards create, fetch, delete and list calls for KonsolidierungItem records, whose only key
 * here is mandant. Each call goes to static members of KonsolidierungItem and KonsolidierungSet
 * with the base-class Adapter.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class KonsolidierungFactory : EntityFactory<KonsolidierungItem, KonsolidierungSet>
  {
    public KonsolidierungFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }
    
    public KonsolidierungItem Create(short mandant)
    {
      return KonsolidierungItem.Create(Adapter, mandant);
    }
    
    /// <summary>
    /// GetItem and GetList take the same mandant argument. This one returns a single item through
    /// the item type, and GetList returns a set through the set type.
    /// </summary>
    public KonsolidierungItem GetItem(short mandant)
    {
      return KonsolidierungItem.Fetch(Adapter, mandant);
    }
    
    public KonsolidierungItem GetItem(short mandant, bool uncommittedSnapshot)
    {
      return KonsolidierungItem.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
    
    /// <summary>
    /// With mandant as the whole key, this deletes through the item type's static Delete and
    /// returns its Boolean.
    /// </summary>
    public Boolean Delete(short mandant)
    {
      return KonsolidierungItem.Delete(Adapter, mandant);
    }
    
    public KonsolidierungSet GetList(short mandant)
    {
      return KonsolidierungSet.Fetch(Adapter, mandant);
    }
    
    public KonsolidierungSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return KonsolidierungSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
  }
}
