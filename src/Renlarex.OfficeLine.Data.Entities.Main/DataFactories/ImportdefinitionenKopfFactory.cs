/*
 * Creates, reads, deletes and lists ImportdefinitionenKopfItem records keyed by definitionstyp and
 * importdefinition. Each call is passed, with this.Adapter, to a static member of
 * ImportdefinitionenKopfItem or ImportdefinitionenKopfSet.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class ImportdefinitionenKopfFactory : EntityFactory<ImportdefinitionenKopfItem, ImportdefinitionenKopfSet> 
  {
    public ImportdefinitionenKopfFactory(IEntityAdapter adapter) 
      : base(adapter)
    {
    }

    
    public ImportdefinitionenKopfItem Create(short definitionstyp, string importdefinition) 
    {
      return ImportdefinitionenKopfItem.Create(this.Adapter, definitionstyp, importdefinition);
    }

    public ImportdefinitionenKopfItem GetItem(short definitionstyp, string importdefinition)
    {
      return ImportdefinitionenKopfItem.Fetch(this.Adapter, definitionstyp, importdefinition, false);
    }

    public ImportdefinitionenKopfItem GetItem(short definitionstyp, string importdefinition, bool uncommittedSnapshot)
    {
      return ImportdefinitionenKopfItem.Fetch(this.Adapter, definitionstyp, importdefinition, uncommittedSnapshot);
    }

    /// <summary>
    /// The bool comes straight from ImportdefinitionenKopfItem.Delete for the record named by
    /// definitionstyp and importdefinition.
    /// </summary>
    public bool Delete(short definitionstyp, string importdefinition)
    {
      return ImportdefinitionenKopfItem.Delete(this.Adapter, definitionstyp, importdefinition);
    }
        
    /// <summary>
    /// Fetches the full list with no key filter. uncommittedSnapshot is false here, and the
    /// overload below forwards it as given.
    /// </summary>
    public ImportdefinitionenKopfSet GetList()
    {
      return ImportdefinitionenKopfSet.Fetch(this.Adapter, false);
    }

    public ImportdefinitionenKopfSet GetList(bool uncommittedSnapshot)
    {
      return ImportdefinitionenKopfSet.Fetch(this.Adapter, uncommittedSnapshot);
    }


  }
}
