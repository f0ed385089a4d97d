/*
 * Creates, reads, deletes and lists IVBelegePositionenItem records keyed by mandant, zaehllisteID
 * and position. Each method hands its arguments unchanged to a static member of
 * IVBelegePositionenItem or IVBelegePositionenSet, after this.Adapter.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class IVBelegePositionenFactory : EntityFactory<IVBelegePositionenItem, IVBelegePositionenSet> 
  {
    public IVBelegePositionenFactory(IEntityAdapter adapter) 
      : base(adapter)
    {
    }

    
    /// <summary>
    /// zaehllisteID and position are both int, so Create(mandant, 7, 3) and Create(mandant, 3, 7)
    /// both compile but name different records.
    /// </summary>
    public IVBelegePositionenItem Create(short mandant, int zaehllisteID, int position) 
    {
      return IVBelegePositionenItem.Create(this.Adapter, mandant, zaehllisteID, position);
    }

    public IVBelegePositionenItem GetItem(short mandant, int zaehllisteID, int position)
    {
      return IVBelegePositionenItem.Fetch(this.Adapter, mandant, zaehllisteID, position, false);
    }

    public IVBelegePositionenItem GetItem(short mandant, int zaehllisteID, int position, bool uncommittedSnapshot)
    {
      return IVBelegePositionenItem.Fetch(this.Adapter, mandant, zaehllisteID, position, uncommittedSnapshot);
    }

    public bool Delete(short mandant, int zaehllisteID, int position)
    {
      return IVBelegePositionenItem.Delete(this.Adapter, mandant, zaehllisteID, position);
    }
        
    public IVBelegePositionenSet GetList(short mandant)
    {
      // Lists by mandant only, with uncommittedSnapshot fixed to false.
      return IVBelegePositionenSet.Fetch(this.Adapter, mandant, false);
    }

    public IVBelegePositionenSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return IVBelegePositionenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }


  }
}
