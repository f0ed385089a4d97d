/*
 * Creates, reads, deletes and lists ImportdefinitionenDetailsItem records keyed by iD and ziel.
 * Each call is forwarded, with this.Adapter, to a static member of ImportdefinitionenDetailsItem
 * or ImportdefinitionenDetailsSet.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class ImportdefinitionenDetailsFactory : EntityFactory<ImportdefinitionenDetailsItem, ImportdefinitionenDetailsSet> 
  {
    public ImportdefinitionenDetailsFactory(IEntityAdapter adapter) 
      : base(adapter)
    {
    }

    
    public ImportdefinitionenDetailsItem Create(int iD, string ziel) 
    {
      return ImportdefinitionenDetailsItem.Create(this.Adapter, iD, ziel);
    }

    public ImportdefinitionenDetailsItem GetItem(int iD, string ziel)
    {
      return ImportdefinitionenDetailsItem.Fetch(this.Adapter, iD, ziel, false);
    }

    /// <summary>
    /// uncommittedSnapshot reaches Fetch unchanged; the overload above passes false.
    /// </summary>
    public ImportdefinitionenDetailsItem GetItem(int iD, string ziel, bool uncommittedSnapshot)
    {
      return ImportdefinitionenDetailsItem.Fetch(this.Adapter, iD, ziel, uncommittedSnapshot);
    }

    public bool Delete(int iD, string ziel)
    {
      return ImportdefinitionenDetailsItem.Delete(this.Adapter, iD, ziel);
    }
        
    /// <summary>
    /// No mandant or other filter is passed, so the list comes from
    /// ImportdefinitionenDetailsSet.Fetch with only the adapter and uncommittedSnapshot set to
    /// false.
    /// </summary>
    public ImportdefinitionenDetailsSet GetList()
    {
      return ImportdefinitionenDetailsSet.Fetch(this.Adapter, false);
    }

    public ImportdefinitionenDetailsSet GetList(bool uncommittedSnapshot)
    {
      return ImportdefinitionenDetailsSet.Fetch(this.Adapter, uncommittedSnapshot);
    }


  }
}
