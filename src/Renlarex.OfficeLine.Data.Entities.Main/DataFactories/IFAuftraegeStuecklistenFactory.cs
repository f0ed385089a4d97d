/*
 * Creates, reads, deletes and lists IFAuftraegeStuecklistenItem records by forwarding to static
 * members of IFAuftraegeStuecklistenItem and IFAuftraegeStuecklistenSet, with this.Adapter first.
 * Records are read and deleted by mandant plus belPosStID, and lists are fetched by mandant.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class IFAuftraegeStuecklistenFactory : EntityFactory<IFAuftraegeStuecklistenItem, IFAuftraegeStuecklistenSet> 
  {
    public IFAuftraegeStuecklistenFactory(IEntityAdapter adapter) 
      : base(adapter)
    {
    }

    
    /// <summary>
    /// Create takes only mandant. No belPosStID is passed, so the caller of this method does not
    /// choose the new item's belPosStID.
    /// </summary>
    public IFAuftraegeStuecklistenItem Create(short mandant) 
    {
      return IFAuftraegeStuecklistenItem.Create(this.Adapter, mandant);
    }

    public IFAuftraegeStuecklistenItem GetItem(short mandant, int belPosStID)
    {
      return IFAuftraegeStuecklistenItem.Fetch(this.Adapter, mandant, belPosStID, false);
    }

    /// <summary>
    /// uncommittedSnapshot reaches Fetch unchanged.
    /// </summary>
    public IFAuftraegeStuecklistenItem GetItem(short mandant, int belPosStID, bool uncommittedSnapshot)
    {
      return IFAuftraegeStuecklistenItem.Fetch(this.Adapter, mandant, belPosStID, uncommittedSnapshot);
    }

    public bool Delete(short mandant, int belPosStID)
    {
      return IFAuftraegeStuecklistenItem.Delete(this.Adapter, mandant, belPosStID);
    }
        
    public IFAuftraegeStuecklistenSet GetList(short mandant)
    {
      return IFAuftraegeStuecklistenSet.Fetch(this.Adapter, mandant, false);
    }

    public IFAuftraegeStuecklistenSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return IFAuftraegeStuecklistenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }


  }
}
