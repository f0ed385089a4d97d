/*
 * Creates, reads, deletes and lists IVBelegeItem records keyed by jahr, mandant and zaehllisteID.
 * Each call is forwarded to a static member of IVBelegeItem or IVBelegeSet, with this.Adapter
 * placed in front.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class IVBelegeFactory : EntityFactory<IVBelegeItem, IVBelegeSet> 
  {
    public IVBelegeFactory(IEntityAdapter adapter) 
      : base(adapter)
    {
    }

    
    /// <summary>
    /// jahr and mandant are both short, so the compiler will not catch them being swapped; they
    /// must be passed in the order jahr, then mandant.
    /// </summary>
    public IVBelegeItem Create(short jahr, short mandant, int zaehllisteID) 
    {
      return IVBelegeItem.Create(this.Adapter, jahr, mandant, zaehllisteID);
    }

    public IVBelegeItem GetItem(short jahr, short mandant, int zaehllisteID)
    {
      return IVBelegeItem.Fetch(this.Adapter, jahr, mandant, zaehllisteID, false);
    }

    public IVBelegeItem GetItem(short jahr, short mandant, int zaehllisteID, bool uncommittedSnapshot)
    {
      return IVBelegeItem.Fetch(this.Adapter, jahr, mandant, zaehllisteID, uncommittedSnapshot);
    }

    public bool Delete(short jahr, short mandant, int zaehllisteID)
    {
      return IVBelegeItem.Delete(this.Adapter, jahr, mandant, zaehllisteID);
    }
        
    /// <summary>
    /// Lists are selected by mandant alone, without jahr.
    /// </summary>
    public IVBelegeSet GetList(short mandant)
    {
      return IVBelegeSet.Fetch(this.Adapter, mandant, false);
    }

    public IVBelegeSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return IVBelegeSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }


  }
}
