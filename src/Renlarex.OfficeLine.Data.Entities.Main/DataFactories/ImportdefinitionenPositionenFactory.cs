/*
 * Creates, reads, deletes and lists ImportdefinitionenPositionenItem records, each keyed by
 * definitionstyp, importdefinition and spalte. Every method makes one call to a static member of
 * ImportdefinitionenPositionenItem or ImportdefinitionenPositionenSet, putting this.Adapter before
 * the caller's arguments.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class ImportdefinitionenPositionenFactory : EntityFactory<ImportdefinitionenPositionenItem, ImportdefinitionenPositionenSet> 
  {
    public ImportdefinitionenPositionenFactory(IEntityAdapter adapter) 
      : base(adapter)
    {
    }

    
    /// <summary>
    /// definitionstyp and spalte are both short, so Create(3, name, 1) and Create(1, name, 3) both
    /// compile but create different keys.
    /// </summary>
    public ImportdefinitionenPositionenItem Create(short definitionstyp, string importdefinition, short spalte) 
    {
      return ImportdefinitionenPositionenItem.Create(this.Adapter, definitionstyp, importdefinition, spalte);
    }

    public ImportdefinitionenPositionenItem GetItem(short definitionstyp, string importdefinition, short spalte)
    {
      return ImportdefinitionenPositionenItem.Fetch(this.Adapter, definitionstyp, importdefinition, spalte, false);
    }

    public ImportdefinitionenPositionenItem GetItem(short definitionstyp, string importdefinition, short spalte, bool uncommittedSnapshot)
    {
      return ImportdefinitionenPositionenItem.Fetch(this.Adapter, definitionstyp, importdefinition, spalte, uncommittedSnapshot);
    }

    public bool Delete(short definitionstyp, string importdefinition, short spalte)
    {
      return ImportdefinitionenPositionenItem.Delete(this.Adapter, definitionstyp, importdefinition, spalte);
    }
        
    /// <summary>
    /// Lists every record without a filter; the overload below lets the caller set
    /// uncommittedSnapshot.
    /// </summary>
    public ImportdefinitionenPositionenSet GetList()
    {
      return ImportdefinitionenPositionenSet.Fetch(this.Adapter, false);
    }

    public ImportdefinitionenPositionenSet GetList(bool uncommittedSnapshot)
    {
      return ImportdefinitionenPositionenSet.Fetch(this.Adapter, uncommittedSnapshot);
    }


  }
}
