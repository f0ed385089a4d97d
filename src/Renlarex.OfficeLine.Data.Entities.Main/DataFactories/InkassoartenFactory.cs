/*
 * Creates, reads, deletes and lists InkassoartenItem records keyed by the single string
 * inkassoart. Each call is forwarded, with this.Adapter, to a static member of InkassoartenItem or
 * InkassoartenSet.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class InkassoartenFactory : EntityFactory<InkassoartenItem, InkassoartenSet> 
  {
    public InkassoartenFactory(IEntityAdapter adapter) 
      : base(adapter)
    {
    }

    
    public InkassoartenItem Create(string inkassoart) 
    {
      return InkassoartenItem.Create(this.Adapter, inkassoart);
    }

    public InkassoartenItem GetItem(string inkassoart)
    {
      return InkassoartenItem.Fetch(this.Adapter, inkassoart, false);
    }

    /// <summary>
    /// uncommittedSnapshot is forwarded to Fetch unchanged; GetItem(inkassoart) passes false.
    /// </summary>
    public InkassoartenItem GetItem(string inkassoart, bool uncommittedSnapshot)
    {
      return InkassoartenItem.Fetch(this.Adapter, inkassoart, uncommittedSnapshot);
    }

    public bool Delete(string inkassoart)
    {
      return InkassoartenItem.Delete(this.Adapter, inkassoart);
    }
        
    /// <summary>
    /// Takes no filter, so the list comes from InkassoartenSet.Fetch with the adapter and
    /// uncommittedSnapshot set to false.
    /// </summary>
    public InkassoartenSet GetList()
    {
      return InkassoartenSet.Fetch(this.Adapter, false);
    }

    public InkassoartenSet GetList(bool uncommittedSnapshot)
    {
      return InkassoartenSet.Fetch(this.Adapter, uncommittedSnapshot);
    }


  }
}
