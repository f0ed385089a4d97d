/*
 * Forwards create, fetch, delete and list calls for KontokorrentItem records, keyed by kto and
 * mandant, to static members of KontokorrentItem and KontokorrentSet with the base-class Adapter.
 * An extra list method filters a mandant's records by an int adresse.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class KontokorrentFactory : EntityFactory<KontokorrentItem, KontokorrentSet>
  {
    public KontokorrentFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }
    
    public KontokorrentItem Create(string kto, short mandant)
    {
      return KontokorrentItem.Create(Adapter, kto, mandant);
    }
    
    /// <summary>
    /// Uses the Fetch overload without a snapshot flag.
    /// </summary>
    public KontokorrentItem GetItem(string kto, short mandant)
    {
      return KontokorrentItem.Fetch(Adapter, kto, mandant);
    }
    
    public KontokorrentItem GetItem(string kto, short mandant, bool uncommittedSnapshot)
    {
      return KontokorrentItem.Fetch(Adapter, kto, mandant, uncommittedSnapshot);
    }
    
    /// <summary>
    /// Returns the Boolean from the item type's Delete.
    /// </summary>
    public Boolean Delete(string kto, short mandant)
    {
      return KontokorrentItem.Delete(Adapter, kto, mandant);
    }
    
    /// <summary>
    /// Lists all records of one mandant.
    /// </summary>
    public KontokorrentSet GetList(short mandant)
    {
      return KontokorrentSet.Fetch(Adapter, mandant);
    }
    
    public KontokorrentSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return KontokorrentSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }

    /// <summary>
    /// adresse is not part of the item key; it is passed to the set type as an extra filter ahead
    /// of mandant. This filter has no overload without uncommittedSnapshot.
    /// </summary>
    public KontokorrentSet GetList(int adresse, short mandant, bool uncommittedSnapshot)
    {
      return KontokorrentSet.Fetch(Adapter, adresse, mandant, uncommittedSnapshot);
    }
  }
}
