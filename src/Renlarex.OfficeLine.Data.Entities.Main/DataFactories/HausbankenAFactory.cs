/*
 * Gives callers one object, built around an IEntityAdapter, through which HausbankenAItem records
 * keyed by hB and mandant are created, read, deleted and listed. Every method forwards its
 * arguments unchanged to a static Create, Fetch or Delete on HausbankenAItem or HausbankenASet,
 * with this.Adapter in front.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class HausbankenAFactory : EntityFactory<HausbankenAItem, HausbankenASet> 
  {
    public HausbankenAFactory(IEntityAdapter adapter) 
      : base(adapter)
    {
    }

    
    public HausbankenAItem Create(string hB, short mandant) 
    {
      return HausbankenAItem.Create(this.Adapter, hB, mandant);
    }

    public HausbankenAItem GetItem(string hB, short mandant)
    {
      return HausbankenAItem.Fetch(this.Adapter, hB, mandant, false);
    }

    /// <summary>
    /// uncommittedSnapshot is passed straight to Fetch. The two-argument overload above makes the
    /// same call with false.
    /// </summary>
    public HausbankenAItem GetItem(string hB, short mandant, bool uncommittedSnapshot)
    {
      return HausbankenAItem.Fetch(this.Adapter, hB, mandant, uncommittedSnapshot);
    }

    public bool Delete(string hB, short mandant)
    {
      return HausbankenAItem.Delete(this.Adapter, hB, mandant);
    }
        
    public HausbankenASet GetList(short mandant)
    {
      return HausbankenASet.Fetch(this.Adapter, mandant, false);
    }

    public HausbankenASet GetList(short mandant, bool uncommittedSnapshot)
    {
      return HausbankenASet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }

    public HausbankenASet GetList(string hB, short mandant, bool uncommittedSnapshot)
    {
      return HausbankenASet.Fetch(this.Adapter, hB, mandant, uncommittedSnapshot);
    }


  }
}
