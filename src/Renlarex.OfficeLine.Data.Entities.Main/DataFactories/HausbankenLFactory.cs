/*
 * Routes create, fetch, delete and list requests for HausbankenLItem records to the static methods
 * of HausbankenLItem and HausbankenLSet, each time adding this.Adapter as the first argument. A
 * record is identified by hB and mandant.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class HausbankenLFactory : EntityFactory<HausbankenLItem, HausbankenLSet> 
  {
    public HausbankenLFactory(IEntityAdapter adapter) 
      : base(adapter)
    {
    }

    
    public HausbankenLItem Create(string hB, short mandant) 
    {
      return HausbankenLItem.Create(this.Adapter, hB, mandant);
    }

    public HausbankenLItem GetItem(string hB, short mandant)
    {
      return HausbankenLItem.Fetch(this.Adapter, hB, mandant, false);
    }

    public HausbankenLItem GetItem(string hB, short mandant, bool uncommittedSnapshot)
    {
      return HausbankenLItem.Fetch(this.Adapter, hB, mandant, uncommittedSnapshot);
    }

    public bool Delete(string hB, short mandant)
    {
      return HausbankenLItem.Delete(this.Adapter, hB, mandant);
    }
        
    public HausbankenLSet GetList(short mandant)
    {
      // Same as calling GetList(mandant, false), so results are fetched with uncommittedSnapshot
      // off.
      return HausbankenLSet.Fetch(this.Adapter, mandant, false);
    }

    public HausbankenLSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return HausbankenLSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }

    /// <summary>
    /// Narrows the list to the given hB as well as the mandant.
    /// </summary>
    public HausbankenLSet GetList(string hB, short mandant, bool uncommittedSnapshot)
    {
      return HausbankenLSet.Fetch(this.Adapter, hB, mandant, uncommittedSnapshot);
    }


  }
}
