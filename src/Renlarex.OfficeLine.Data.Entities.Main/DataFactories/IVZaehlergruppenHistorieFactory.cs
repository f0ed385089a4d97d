/*
 * Forwards create, fetch, delete and list calls for IVZaehlergruppenHistorieItem records to static
 * members of the item and set types, adding the Adapter from the EntityFactory base. The key has
 * the same shape and order as in IVZaehlergruppenFactory (zaehllisteID, mandant, zaehler), but
 * these calls go to the Historie types.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class IVZaehlergruppenHistorieFactory : EntityFactory<IVZaehlergruppenHistorieItem, IVZaehlergruppenHistorieSet>
  {
    public IVZaehlergruppenHistorieFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }
    
    /// <summary>
    /// The key is passed through unchanged to the item type's static Create.
    /// </summary>
    public IVZaehlergruppenHistorieItem Create(int zaehllisteID, short mandant, string zaehler)
    {
      return IVZaehlergruppenHistorieItem.Create(Adapter, zaehllisteID, mandant, zaehler);
    }
    
    public IVZaehlergruppenHistorieItem GetItem(int zaehllisteID, short mandant, string zaehler)
    {
      return IVZaehlergruppenHistorieItem.Fetch(Adapter, zaehllisteID, mandant, zaehler);
    }
    
    /// <summary>
    /// Passes uncommittedSnapshot through. The shorter overload uses a separate Fetch overload.
    /// </summary>
    public IVZaehlergruppenHistorieItem GetItem(int zaehllisteID, short mandant, string zaehler, bool uncommittedSnapshot)
    {
      return IVZaehlergruppenHistorieItem.Fetch(Adapter, zaehllisteID, mandant, zaehler, uncommittedSnapshot);
    }
    
    public Boolean Delete(int zaehllisteID, short mandant, string zaehler)
    {
      return IVZaehlergruppenHistorieItem.Delete(Adapter, zaehllisteID, mandant, zaehler);
    }
    
    /// <summary>
    /// Selects by mandant alone.
    /// </summary>
    public IVZaehlergruppenHistorieSet GetList(short mandant)
    {
      return IVZaehlergruppenHistorieSet.Fetch(Adapter, mandant);
    }
    
    public IVZaehlergruppenHistorieSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return IVZaehlergruppenHistorieSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
  }
}
