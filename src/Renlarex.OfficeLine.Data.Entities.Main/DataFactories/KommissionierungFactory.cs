/*
 * Forwards create, fetch, delete and list calls for KommissionierungItem records, keyed by
 * kommissionierID and mandant. Each call goes to static members of KommissionierungItem and
 * KommissionierungSet, together with the Adapter inherited from EntityFactory.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class KommissionierungFactory : EntityFactory<KommissionierungItem, KommissionierungSet>
  {
    public KommissionierungFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }
    
    /// <summary>
    /// The caller supplies kommissionierID; the factory assigns nothing itself.
    /// </summary>
    public KommissionierungItem Create(int kommissionierID, short mandant)
    {
      return KommissionierungItem.Create(Adapter, kommissionierID, mandant);
    }
    
    public KommissionierungItem GetItem(int kommissionierID, short mandant)
    {
      return KommissionierungItem.Fetch(Adapter, kommissionierID, mandant);
    }
    
    /// <summary>
    /// Like the overload above, with uncommittedSnapshot passed through to the item type.
    /// </summary>
    public KommissionierungItem GetItem(int kommissionierID, short mandant, bool uncommittedSnapshot)
    {
      return KommissionierungItem.Fetch(Adapter, kommissionierID, mandant, uncommittedSnapshot);
    }
    
    /// <summary>
    /// Returns the Boolean from the item type's static Delete.
    /// </summary>
    public Boolean Delete(int kommissionierID, short mandant)
    {
      return KommissionierungItem.Delete(Adapter, kommissionierID, mandant);
    }
    
    /// <summary>
    /// Filters by mandant only.
    /// </summary>
    public KommissionierungSet GetList(short mandant)
    {
      return KommissionierungSet.Fetch(Adapter, mandant);
    }
    
    public KommissionierungSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return KommissionierungSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }

  }
}
