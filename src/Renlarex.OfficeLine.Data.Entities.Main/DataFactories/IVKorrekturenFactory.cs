/*
 * Forwards create, fetch, delete and list calls for IVKorrekturenItem records to static methods on
 * IVKorrekturenItem and IVKorrekturenSet, adding the Adapter from the EntityFactory base. Items
 * are keyed by korrekturID and mandant.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class IVKorrekturenFactory : EntityFactory<IVKorrekturenItem, IVKorrekturenSet>
  {
    public IVKorrekturenFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }
    
    public IVKorrekturenItem Create(int korrekturID, short mandant)
    {
      return IVKorrekturenItem.Create(Adapter, korrekturID, mandant);
    }
    
    /// <summary>
    /// Without uncommittedSnapshot this calls the shorter Fetch overload, so the item type decides
    /// the default.
    /// </summary>
    public IVKorrekturenItem GetItem(int korrekturID, short mandant)
    {
      return IVKorrekturenItem.Fetch(Adapter, korrekturID, mandant);
    }
    
    public IVKorrekturenItem GetItem(int korrekturID, short mandant, bool uncommittedSnapshot)
    {
      return IVKorrekturenItem.Fetch(Adapter, korrekturID, mandant, uncommittedSnapshot);
    }
    
    /// <summary>
    /// Passes the Boolean result of the item type's Delete straight back.
    /// </summary>
    public Boolean Delete(int korrekturID, short mandant)
    {
      return IVKorrekturenItem.Delete(Adapter, korrekturID, mandant);
    }
    
    /// <summary>
    /// Lists only by mandant; korrekturID is not a filter here.
    /// </summary>
    public IVKorrekturenSet GetList(short mandant)
    {
      return IVKorrekturenSet.Fetch(Adapter, mandant);
    }
    
    public IVKorrekturenSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return IVKorrekturenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }

  }
}
