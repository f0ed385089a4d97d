/*
 * Forwards create, fetch, delete and list calls for IVZaehlergruppenItem records to the static
 * members of IVZaehlergruppenItem and IVZaehlergruppenSet, passing the base-class Adapter each
 * time. Items are keyed by zaehllisteID, mandant and zaehler in that order, with mandant placed
 * between the int and string parts.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class IVZaehlergruppenFactory : EntityFactory<IVZaehlergruppenItem, IVZaehlergruppenSet>
  {
    public IVZaehlergruppenFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }
    
    /// <summary>
    /// Argument order matters: zaehllisteID, then mandant, then zaehler.
    /// </summary>
    public IVZaehlergruppenItem Create(int zaehllisteID, short mandant, string zaehler)
    {
      return IVZaehlergruppenItem.Create(Adapter, zaehllisteID, mandant, zaehler);
    }
    
    public IVZaehlergruppenItem GetItem(int zaehllisteID, short mandant, string zaehler)
    {
      return IVZaehlergruppenItem.Fetch(Adapter, zaehllisteID, mandant, zaehler);
    }
    
    /// <summary>
    /// Adds uncommittedSnapshot to the lookup; the overload above relies on the item type's own
    /// default.
    /// </summary>
    public IVZaehlergruppenItem GetItem(int zaehllisteID, short mandant, string zaehler, bool uncommittedSnapshot)
    {
      return IVZaehlergruppenItem.Fetch(Adapter, zaehllisteID, mandant, zaehler, uncommittedSnapshot);
    }
    
    public Boolean Delete(int zaehllisteID, short mandant, string zaehler)
    {
      return IVZaehlergruppenItem.Delete(Adapter, zaehllisteID, mandant, zaehler);
    }
    
    /// <summary>
    /// Filters by mandant only, so rows from every zaehllisteID for that mandant are included.
    /// </summary>
    public IVZaehlergruppenSet GetList(short mandant)
    {
      return IVZaehlergruppenSet.Fetch(Adapter, mandant);
    }
    
    public IVZaehlergruppenSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return IVZaehlergruppenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
  }
}
