/*
 * Creates, reads, deletes and lists IVBelegePositionenHistorieItem records through the adapter
 * given at construction. Each record is addressed by mandant, zaehllisteID and position, and each
 * list by mandant alone. The overloads without uncommittedSnapshot pass false to Fetch.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class IVBelegePositionenHistorieFactory : EntityFactory<IVBelegePositionenHistorieItem, IVBelegePositionenHistorieSet> 
  {
    public IVBelegePositionenHistorieFactory(IEntityAdapter adapter) 
      : base(adapter)
    {
    }

    
    public IVBelegePositionenHistorieItem Create(short mandant, int zaehllisteID, int position) 
    {
      return IVBelegePositionenHistorieItem.Create(this.Adapter, mandant, zaehllisteID, position);
    }

    public IVBelegePositionenHistorieItem GetItem(short mandant, int zaehllisteID, int position)
    {
      return IVBelegePositionenHistorieItem.Fetch(this.Adapter, mandant, zaehllisteID, position, false);
    }

    public IVBelegePositionenHistorieItem GetItem(short mandant, int zaehllisteID, int position, bool uncommittedSnapshot)
    {
      return IVBelegePositionenHistorieItem.Fetch(this.Adapter, mandant, zaehllisteID, position, uncommittedSnapshot);
    }

    /// <summary>
    /// Returns the result of IVBelegePositionenHistorieItem.Delete unchanged. Since zaehllisteID
    /// and position are both int, Delete(1, 5, 2) and Delete(1, 2, 5) both compile yet address
    /// different keys.
    /// </summary>
    public bool Delete(short mandant, int zaehllisteID, int position)
    {
      return IVBelegePositionenHistorieItem.Delete(this.Adapter, mandant, zaehllisteID, position);
    }
        
    public IVBelegePositionenHistorieSet GetList(short mandant)
    {
      return IVBelegePositionenHistorieSet.Fetch(this.Adapter, mandant, false);
    }

    public IVBelegePositionenHistorieSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return IVBelegePositionenHistorieSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }


  }
}
