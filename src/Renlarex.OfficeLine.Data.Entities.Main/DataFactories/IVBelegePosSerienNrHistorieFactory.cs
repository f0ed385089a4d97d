/*
 * Gives callers create, fetch, delete and list operations for IVBelegePosSerienNrHistorieItem
 * records. Each method forwards its arguments, together with the Adapter held by the EntityFactory
 * base, to a static method on IVBelegePosSerienNrHistorieItem or IVBelegePosSerienNrHistorieSet.
 * Single items are addressed by zaehllisteID, position, mandant and seriennummer, always passed in
 * that order.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class IVBelegePosSerienNrHistorieFactory : EntityFactory<IVBelegePosSerienNrHistorieItem, IVBelegePosSerienNrHistorieSet>
  {
    /// <summary>
    /// The adapter goes to the base class, which exposes it as Adapter for every forwarding call
    /// below.
    /// </summary>
    public IVBelegePosSerienNrHistorieFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }
    
    public IVBelegePosSerienNrHistorieItem Create(int zaehllisteID, int position, short mandant, string seriennummer)
    {
      return IVBelegePosSerienNrHistorieItem.Create(Adapter, zaehllisteID, position, mandant, seriennummer);
    }
    
    public IVBelegePosSerienNrHistorieItem GetItem(int zaehllisteID, int position, short mandant, string seriennummer)
    {
      return IVBelegePosSerienNrHistorieItem.Fetch(Adapter, zaehllisteID, position, mandant, seriennummer);
    }
    
    /// <summary>
    /// This overload passes uncommittedSnapshot through. The shorter overload above calls a
    /// separate Fetch overload instead, so its snapshot behaviour is decided by the item type.
    /// </summary>
    public IVBelegePosSerienNrHistorieItem GetItem(int zaehllisteID, int position, short mandant, string seriennummer, bool uncommittedSnapshot)
    {
      return IVBelegePosSerienNrHistorieItem.Fetch(Adapter, zaehllisteID, position, mandant, seriennummer, uncommittedSnapshot);
    }
    
    public Boolean Delete(int zaehllisteID, int position, short mandant, string seriennummer)
    {
      return IVBelegePosSerienNrHistorieItem.Delete(Adapter, zaehllisteID, position, mandant, seriennummer);
    }
    
    /// <summary>
    /// The list is filtered by mandant alone; the other key parts play no part here.
    /// </summary>
    public IVBelegePosSerienNrHistorieSet GetList(short mandant)
    {
      return IVBelegePosSerienNrHistorieSet.Fetch(Adapter, mandant);
    }
    
    public IVBelegePosSerienNrHistorieSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return IVBelegePosSerienNrHistorieSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
  }
}
