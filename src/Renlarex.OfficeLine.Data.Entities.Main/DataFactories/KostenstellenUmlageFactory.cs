/*
 * Forwards create, fetch, delete and list calls for KostenstellenUmlageItem records, keyed by
 * kstStelle, ziel and mandant, to static members of the item and set types, adding the base-class
 * Adapter to each call. Two extra list methods select a mandant's rows by one side of the key:
 * either the kstStelle part or the ziel part.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class KostenstellenUmlageFactory : EntityFactory<KostenstellenUmlageItem, KostenstellenUmlageSet>
  {
    public KostenstellenUmlageFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }
    
    /// <summary>
    /// kstStelle and ziel are both strings, so their order must be kept by the caller.
    /// </summary>
    public KostenstellenUmlageItem Create(string kstStelle, string ziel, short mandant)
    {
      return KostenstellenUmlageItem.Create(Adapter, kstStelle, ziel, mandant);
    }
    
    public KostenstellenUmlageItem GetItem(string kstStelle, string ziel, short mandant)
    {
      return KostenstellenUmlageItem.Fetch(Adapter, kstStelle, ziel, mandant);
    }
    
    /// <summary>
    /// Passes uncommittedSnapshot through; the shorter overload calls a separate Fetch.
    /// </summary>
    public KostenstellenUmlageItem GetItem(string kstStelle, string ziel, short mandant, bool uncommittedSnapshot)
    {
      return KostenstellenUmlageItem.Fetch(Adapter, kstStelle, ziel, mandant, uncommittedSnapshot);
    }
    
    /// <summary>
    /// Returns the item type's Delete result.
    /// </summary>
    public Boolean Delete(string kstStelle, string ziel, short mandant)
    {
      return KostenstellenUmlageItem.Delete(Adapter, kstStelle, ziel, mandant);
    }
    
    /// <summary>
    /// Lists by mandant only.
    /// </summary>
    public KostenstellenUmlageSet GetList(short mandant)
    {
      return KostenstellenUmlageSet.Fetch(Adapter, mandant);
    }
    
    public KostenstellenUmlageSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return KostenstellenUmlageSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }

    /// <summary>
    /// Matches rows on the kstStelle key part within mandant; ziel is left open.
    /// </summary>
    public KostenstellenUmlageSet GetListByKostenstellenUsingKstStelle(string kstStelle, short mandant, bool uncommittedSnapshot)
    {
      return KostenstellenUmlageSet.FetchByKostenstellenUsingKstStelle(Adapter, kstStelle, mandant, uncommittedSnapshot);
    }

    /// <summary>
    /// The mirror of the method above: it matches rows on the ziel key part, leaving kstStelle
    /// open.
    /// </summary>
    public KostenstellenUmlageSet GetListByKostenstellenUsingZiel(string ziel, short mandant, bool uncommittedSnapshot)
    {
      return KostenstellenUmlageSet.FetchByKostenstellenUsingZiel(Adapter, ziel, mandant, uncommittedSnapshot);
    }
  }
}
