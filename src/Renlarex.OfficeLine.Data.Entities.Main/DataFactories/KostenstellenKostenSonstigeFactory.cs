/*
 * Forwards create, fetch, delete and list calls for KostenstellenKostenSonstigeItem records to
 * static members of the item and set types, together with the Adapter from the EntityFactory base.
 * Items are keyed by kstStelle, mandant and saKto, with mandant between the two string parts.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class KostenstellenKostenSonstigeFactory : EntityFactory<KostenstellenKostenSonstigeItem, KostenstellenKostenSonstigeSet>
  {
    public KostenstellenKostenSonstigeFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }
    
    /// <summary>
    /// kstStelle and saKto are both strings, so swapping them compiles. The order here is
    /// kstStelle, mandant, saKto.
    /// </summary>
    public KostenstellenKostenSonstigeItem Create(string kstStelle, short mandant, string saKto)
    {
      return KostenstellenKostenSonstigeItem.Create(Adapter, kstStelle, mandant, saKto);
    }
    
    public KostenstellenKostenSonstigeItem GetItem(string kstStelle, short mandant, string saKto)
    {
      return KostenstellenKostenSonstigeItem.Fetch(Adapter, kstStelle, mandant, saKto);
    }
    
    /// <summary>
    /// Like the lookup above, with uncommittedSnapshot forwarded to the item type.
    /// </summary>
    public KostenstellenKostenSonstigeItem GetItem(string kstStelle, short mandant, string saKto, bool uncommittedSnapshot)
    {
      return KostenstellenKostenSonstigeItem.Fetch(Adapter, kstStelle, mandant, saKto, uncommittedSnapshot);
    }
    
    /// <summary>
    /// Returns the Boolean from the item type's Delete.
    /// </summary>
    public Boolean Delete(string kstStelle, short mandant, string saKto)
    {
      return KostenstellenKostenSonstigeItem.Delete(Adapter, kstStelle, mandant, saKto);
    }
    
    /// <summary>
    /// The list is narrowed only by mandant.
    /// </summary>
    public KostenstellenKostenSonstigeSet GetList(short mandant)
    {
      return KostenstellenKostenSonstigeSet.Fetch(Adapter, mandant);
    }
    
    public KostenstellenKostenSonstigeSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return KostenstellenKostenSonstigeSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
  }
}
