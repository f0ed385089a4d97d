/*
 * Creates, reads, deletes and lists ImportdefinitionenItem records through static members of
 * ImportdefinitionenItem and ImportdefinitionenSet, always with this.Adapter first. Records are
 * read and deleted by iD, and lists take no filter.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class ImportdefinitionenFactory : EntityFactory<ImportdefinitionenItem, ImportdefinitionenSet> 
  {
    public ImportdefinitionenFactory(IEntityAdapter adapter) 
      : base(adapter)
    {
    }

    
    /// <summary>
    /// Create takes no iD, unlike GetItem and Delete, so the caller does not supply the new item's
    /// iD through this method.
    /// </summary>
    public ImportdefinitionenItem Create() 
    {
      return ImportdefinitionenItem.Create(this.Adapter);
    }

    public ImportdefinitionenItem GetItem(int iD)
    {
      return ImportdefinitionenItem.Fetch(this.Adapter, iD, false);
    }

    public ImportdefinitionenItem GetItem(int iD, bool uncommittedSnapshot)
    {
      return ImportdefinitionenItem.Fetch(this.Adapter, iD, uncommittedSnapshot);
    }

    public bool Delete(int iD)
    {
      return ImportdefinitionenItem.Delete(this.Adapter, iD);
    }
        
    public ImportdefinitionenSet GetList()
    {
      return ImportdefinitionenSet.Fetch(this.Adapter, false);
    }

    public ImportdefinitionenSet GetList(bool uncommittedSnapshot)
    {
      return ImportdefinitionenSet.Fetch(this.Adapter, uncommittedSnapshot);
    }


  }
}
