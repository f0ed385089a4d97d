/*
 * Forwards create, fetch, delete and list calls for KontenumsatzMemoItem records, keyed by kto,
 * planung, jahr, mandant and journal in that order. Each call goes to KontenumsatzMemoItem or
 * KontenumsatzMemoSet together with the base-class Adapter.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class KontenumsatzMemoFactory : EntityFactory<KontenumsatzMemoItem, KontenumsatzMemoSet>
  {
    public KontenumsatzMemoFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }
    
    /// <summary>
    /// planung, jahr, mandant and journal are all short; their order must match the item type's
    /// parameter order.
    /// </summary>
    public KontenumsatzMemoItem Create(string kto, short planung, short jahr, short mandant, short journal)
    {
      return KontenumsatzMemoItem.Create(Adapter, kto, planung, jahr, mandant, journal);
    }
    
    public KontenumsatzMemoItem GetItem(string kto, short planung, short jahr, short mandant, short journal)
    {
      return KontenumsatzMemoItem.Fetch(Adapter, kto, planung, jahr, mandant, journal);
    }
    
    /// <summary>
    /// Passes uncommittedSnapshot through. The shorter overload calls a separate Fetch overload.
    /// </summary>
    public KontenumsatzMemoItem GetItem(string kto, short planung, short jahr, short mandant, short journal, bool uncommittedSnapshot)
    {
      return KontenumsatzMemoItem.Fetch(Adapter, kto, planung, jahr, mandant, journal, uncommittedSnapshot);
    }
    
    /// <summary>
    /// Returns the item type's Delete result.
    /// </summary>
    public Boolean Delete(string kto, short planung, short jahr, short mandant, short journal)
    {
      return KontenumsatzMemoItem.Delete(Adapter, kto, planung, jahr, mandant, journal);
    }
    
    /// <summary>
    /// Filters by mandant only.
    /// </summary>
    public KontenumsatzMemoSet GetList(short mandant)
    {
      return KontenumsatzMemoSet.Fetch(Adapter, mandant);
    }
    
    public KontenumsatzMemoSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return KontenumsatzMemoSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
  }
}
