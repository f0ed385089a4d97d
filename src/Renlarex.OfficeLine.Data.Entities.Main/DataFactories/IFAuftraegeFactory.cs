/*
 * Creates, reads, deletes and lists IFAuftraegeItem records keyed by mandant and belID, through
 * the adapter given to the constructor. Every method is a single forwarding call to a static
 * member of IFAuftraegeItem or IFAuftraegeSet.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class IFAuftraegeFactory : EntityFactory<IFAuftraegeItem, IFAuftraegeSet> 
  {
    public IFAuftraegeFactory(IEntityAdapter adapter) 
      : base(adapter)
    {
    }

    
    public IFAuftraegeItem Create(short mandant, int belID) 
    {
      return IFAuftraegeItem.Create(this.Adapter, mandant, belID);
    }

    public IFAuftraegeItem GetItem(short mandant, int belID)
    {
      return IFAuftraegeItem.Fetch(this.Adapter, mandant, belID, false);
    }

    /// <summary>
    /// mandant and belID reach Fetch in the same order they arrive here. uncommittedSnapshot is
    /// forwarded as given, and the two-argument overload passes false.
    /// </summary>
    public IFAuftraegeItem GetItem(short mandant, int belID, bool uncommittedSnapshot)
    {
      return IFAuftraegeItem.Fetch(this.Adapter, mandant, belID, uncommittedSnapshot);
    }

    public bool Delete(short mandant, int belID)
    {
      return IFAuftraegeItem.Delete(this.Adapter, mandant, belID);
    }
        
    public IFAuftraegeSet GetList(short mandant)
    {
      return IFAuftraegeSet.Fetch(this.Adapter, mandant, false);
    }

    public IFAuftraegeSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return IFAuftraegeSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }


  }
}
