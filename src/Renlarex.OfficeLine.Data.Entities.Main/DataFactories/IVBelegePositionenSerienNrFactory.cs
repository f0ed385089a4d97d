/*
 * Creates, reads, deletes and lists IVBelegePositionenSerienNrItem records through static members
 * of IVBelegePositionenSerienNrItem and IVBelegePositionenSerienNrSet, passing this.Adapter first.
 * A record is keyed by zaehllisteID, position, mandant and seriennummer. Lists are fetched by
 * mandant, or by mandant, zaehllisteID and position.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class IVBelegePositionenSerienNrFactory : EntityFactory<IVBelegePositionenSerienNrItem, IVBelegePositionenSerienNrSet> 
  {
    public IVBelegePositionenSerienNrFactory(IEntityAdapter adapter) 
      : base(adapter)
    {
    }

    
    /// <summary>
    /// zaehllisteID and position are both int and come first here, while the filtered GetList below
    /// takes mandant first. Keeping each method's own order matters, because a swap still compiles.
    /// </summary>
    public IVBelegePositionenSerienNrItem Create(int zaehllisteID, int position, short mandant, string seriennummer) 
    {
      return IVBelegePositionenSerienNrItem.Create(this.Adapter, zaehllisteID, position, mandant, seriennummer);
    }

    public IVBelegePositionenSerienNrItem GetItem(int zaehllisteID, int position, short mandant, string seriennummer)
    {
      return IVBelegePositionenSerienNrItem.Fetch(this.Adapter, zaehllisteID, position, mandant, seriennummer, false);
    }

    public IVBelegePositionenSerienNrItem GetItem(int zaehllisteID, int position, short mandant, string seriennummer, bool uncommittedSnapshot)
    {
      return IVBelegePositionenSerienNrItem.Fetch(this.Adapter, zaehllisteID, position, mandant, seriennummer, uncommittedSnapshot);
    }

    public bool Delete(int zaehllisteID, int position, short mandant, string seriennummer)
    {
      return IVBelegePositionenSerienNrItem.Delete(this.Adapter, zaehllisteID, position, mandant, seriennummer);
    }
        
    public IVBelegePositionenSerienNrSet GetList(short mandant)
    {
      return IVBelegePositionenSerienNrSet.Fetch(this.Adapter, mandant, false);
    }

    public IVBelegePositionenSerienNrSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return IVBelegePositionenSerienNrSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }

    /// <summary>
    /// uncommittedSnapshot has no default in this overload and is passed as given.
    /// </summary>
    public IVBelegePositionenSerienNrSet GetList(short mandant, int zaehllisteID, int position, bool uncommittedSnapshot)
    {
      return IVBelegePositionenSerienNrSet.Fetch(this.Adapter, mandant, zaehllisteID, position, uncommittedSnapshot);
    }


  }
}
