/*
 * Creates, fetches, deletes and lists HausbankenItem records through static members of
 * HausbankenItem and HausbankenSet, always with this.Adapter first. Records are keyed by hausbank
 * and mandant, while lists are fetched by mandant only. Each overload lacking uncommittedSnapshot
 * passes false for it.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class HausbankenFactory : EntityFactory<HausbankenItem, HausbankenSet> 
  {
    public HausbankenFactory(IEntityAdapter adapter) 
      : base(adapter)
    {
    }

    
    public HausbankenItem Create(string hausbank, short mandant) 
    {
      return HausbankenItem.Create(this.Adapter, hausbank, mandant);
    }

    public HausbankenItem GetItem(string hausbank, short mandant)
    {
      return HausbankenItem.Fetch(this.Adapter, hausbank, mandant, false);
    }

    public HausbankenItem GetItem(string hausbank, short mandant, bool uncommittedSnapshot)
    {
      return HausbankenItem.Fetch(this.Adapter, hausbank, mandant, uncommittedSnapshot);
    }

    public bool Delete(string hausbank, short mandant)
    {
      // The bool result is the one HausbankenItem.Delete returns, unchanged.
      return HausbankenItem.Delete(this.Adapter, hausbank, mandant);
    }
        
    public HausbankenSet GetList(short mandant)
    {
      return HausbankenSet.Fetch(this.Adapter, mandant, false);
    }

    public HausbankenSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return HausbankenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }


  }
}
