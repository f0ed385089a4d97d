/*
 * Forwards create, fetch, delete and list calls for KBKassenItem records, keyed by the string
 * kasse and mandant. Each call goes to a static member of KBKassenItem or KBKassenSet along with
 * the Adapter from the EntityFactory base.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class KBKassenFactory : EntityFactory<KBKassenItem, KBKassenSet>
  {
    public KBKassenFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }
    
    public KBKassenItem Create(string kasse, short mandant)
    {
      return KBKassenItem.Create(Adapter, kasse, mandant);
    }
    
    /// <summary>
    /// Calls the Fetch overload that takes no snapshot flag.
    /// </summary>
    public KBKassenItem GetItem(string kasse, short mandant)
    {
      return KBKassenItem.Fetch(Adapter, kasse, mandant);
    }
    
    public KBKassenItem GetItem(string kasse, short mandant, bool uncommittedSnapshot)
    {
      return KBKassenItem.Fetch(Adapter, kasse, mandant, uncommittedSnapshot);
    }
    
    /// <summary>
    /// The Boolean comes unchanged from the item type's Delete.
    /// </summary>
    public Boolean Delete(string kasse, short mandant)
    {
      return KBKassenItem.Delete(Adapter, kasse, mandant);
    }
    
    /// <summary>
    /// Lists every record for one mandant, regardless of kasse.
    /// </summary>
    public KBKassenSet GetList(short mandant)
    {
      return KBKassenSet.Fetch(Adapter, mandant);
    }
    
    public KBKassenSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return KBKassenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
  }
}
