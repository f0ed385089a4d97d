/*
 * Creates, reads, deletes and lists HausbankenCHItem records through the adapter passed to the
 * constructor, keyed by the pair hB and mandant. No method holds state of its own: each one is a
 * single call to a static member of HausbankenCHItem or HausbankenCHSet, with this.Adapter as the
 * first argument.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class HausbankenCHFactory : EntityFactory<HausbankenCHItem, HausbankenCHSet> 
  {
    public HausbankenCHFactory(IEntityAdapter adapter) 
      : base(adapter)
    {
    }

    
    public HausbankenCHItem Create(string hB, short mandant) 
    {
      return HausbankenCHItem.Create(this.Adapter, hB, mandant);
    }

    public HausbankenCHItem GetItem(string hB, short mandant)
    {
      return HausbankenCHItem.Fetch(this.Adapter, hB, mandant, false);
    }

    public HausbankenCHItem GetItem(string hB, short mandant, bool uncommittedSnapshot)
    {
      return HausbankenCHItem.Fetch(this.Adapter, hB, mandant, uncommittedSnapshot);
    }

    public bool Delete(string hB, short mandant)
    {
      return HausbankenCHItem.Delete(this.Adapter, hB, mandant);
    }
        
    public HausbankenCHSet GetList(short mandant)
    {
      return HausbankenCHSet.Fetch(this.Adapter, mandant, false);
    }

    public HausbankenCHSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return HausbankenCHSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }

    /// <summary>
    /// Unlike the other GetList overloads, this one also passes hB to HausbankenCHSet.Fetch. It has
    /// no overload that supplies a default for uncommittedSnapshot.
    /// </summary>
    public HausbankenCHSet GetList(string hB, short mandant, bool uncommittedSnapshot)
    {
      return HausbankenCHSet.Fetch(this.Adapter, hB, mandant, uncommittedSnapshot);
    }


  }
}
