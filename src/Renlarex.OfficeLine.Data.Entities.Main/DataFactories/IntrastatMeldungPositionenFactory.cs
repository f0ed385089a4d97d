/*
 * Creates, reads, deletes and lists IntrastatMeldungPositionenItem records through static members
 * of IntrastatMeldungPositionenItem and IntrastatMeldungPositionenSet, each called with
 * this.Adapter first. Single items are addressed by iD and lists by mandant. The overloads without
 * uncommittedSnapshot pass false.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class IntrastatMeldungPositionenFactory : EntityFactory<IntrastatMeldungPositionenItem, IntrastatMeldungPositionenSet> 
  {
    public IntrastatMeldungPositionenFactory(IEntityAdapter adapter) 
      : base(adapter)
    {
    }

    
    /// <summary>
    /// Create takes no key, unlike GetItem and Delete, which need iD, so the caller of this method
    /// does not set the new item's iD.
    /// </summary>
    public IntrastatMeldungPositionenItem Create() 
    {
      return IntrastatMeldungPositionenItem.Create(this.Adapter);
    }

    public IntrastatMeldungPositionenItem GetItem(int iD)
    {
      return IntrastatMeldungPositionenItem.Fetch(this.Adapter, iD, false);
    }

    public IntrastatMeldungPositionenItem GetItem(int iD, bool uncommittedSnapshot)
    {
      return IntrastatMeldungPositionenItem.Fetch(this.Adapter, iD, uncommittedSnapshot);
    }

    public bool Delete(int iD)
    {
      return IntrastatMeldungPositionenItem.Delete(this.Adapter, iD);
    }
        
    public IntrastatMeldungPositionenSet GetList(short mandant)
    {
      return IntrastatMeldungPositionenSet.Fetch(this.Adapter, mandant, false);
    }

    public IntrastatMeldungPositionenSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return IntrastatMeldungPositionenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }


  }
}
