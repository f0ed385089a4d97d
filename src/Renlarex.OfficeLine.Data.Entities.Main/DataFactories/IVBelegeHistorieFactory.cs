/*
 * Creates, reads, deletes and lists IVBelegeHistorieItem records through the adapter handed to the
 * constructor. A record is keyed by jahr, mandant and zaehllisteID, while a list is fetched by
 * mandant only. Each overload without uncommittedSnapshot forwards false.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class IVBelegeHistorieFactory : EntityFactory<IVBelegeHistorieItem, IVBelegeHistorieSet> 
  {
    public IVBelegeHistorieFactory(IEntityAdapter adapter) 
      : base(adapter)
    {
    }

    
    public IVBelegeHistorieItem Create(short jahr, short mandant, int zaehllisteID) 
    {
      return IVBelegeHistorieItem.Create(this.Adapter, jahr, mandant, zaehllisteID);
    }

    public IVBelegeHistorieItem GetItem(short jahr, short mandant, int zaehllisteID)
    {
      return IVBelegeHistorieItem.Fetch(this.Adapter, jahr, mandant, zaehllisteID, false);
    }

    public IVBelegeHistorieItem GetItem(short jahr, short mandant, int zaehllisteID, bool uncommittedSnapshot)
    {
      return IVBelegeHistorieItem.Fetch(this.Adapter, jahr, mandant, zaehllisteID, uncommittedSnapshot);
    }

    /// <summary>
    /// jahr and mandant share the type short, so a call such as Delete(mandant, jahr, id) compiles
    /// and simply targets a different key. Keep the order jahr, then mandant.
    /// </summary>
    public bool Delete(short jahr, short mandant, int zaehllisteID)
    {
      return IVBelegeHistorieItem.Delete(this.Adapter, jahr, mandant, zaehllisteID);
    }
        
    public IVBelegeHistorieSet GetList(short mandant)
    {
      return IVBelegeHistorieSet.Fetch(this.Adapter, mandant, false);
    }

    public IVBelegeHistorieSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return IVBelegeHistorieSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }


  }
}
