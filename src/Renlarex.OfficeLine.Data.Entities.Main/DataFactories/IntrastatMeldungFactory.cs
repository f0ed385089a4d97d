/*
 * Creates, reads, deletes and lists IntrastatMeldungItem records through static members of
 * IntrastatMeldungItem and IntrastatMeldungSet, with this.Adapter first. Items are read and
 * deleted by iD alone, while lists are fetched by mandant.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class IntrastatMeldungFactory : EntityFactory<IntrastatMeldungItem, IntrastatMeldungSet> 
  {
    public IntrastatMeldungFactory(IEntityAdapter adapter) 
      : base(adapter)
    {
    }

    
    /// <summary>
    /// Create takes no arguments, so neither iD nor mandant is supplied here.
    /// </summary>
    public IntrastatMeldungItem Create() 
    {
      return IntrastatMeldungItem.Create(this.Adapter);
    }

    public IntrastatMeldungItem GetItem(int iD)
    {
      return IntrastatMeldungItem.Fetch(this.Adapter, iD, false);
    }

    public IntrastatMeldungItem GetItem(int iD, bool uncommittedSnapshot)
    {
      return IntrastatMeldungItem.Fetch(this.Adapter, iD, uncommittedSnapshot);
    }

    public bool Delete(int iD)
    {
      return IntrastatMeldungItem.Delete(this.Adapter, iD);
    }
        
    public IntrastatMeldungSet GetList(short mandant)
    {
      return IntrastatMeldungSet.Fetch(this.Adapter, mandant, false);
    }

    /// <summary>
    /// uncommittedSnapshot is passed as given; GetList(mandant) uses false.
    /// </summary>
    public IntrastatMeldungSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return IntrastatMeldungSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }


  }
}
