/*
 * Wraps the static persistence members of HausbankenDItem and HausbankenDSet, so callers need only
 * one IEntityAdapter, given once at construction. Single records are addressed by hB plus mandant,
 * and lists by mandant alone or by hB and mandant. The overloads without uncommittedSnapshot pass
 * false for it.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class HausbankenDFactory : EntityFactory<HausbankenDItem, HausbankenDSet> 
  {
    public HausbankenDFactory(IEntityAdapter adapter) 
      : base(adapter)
    {
    }

    
    public HausbankenDItem Create(string hB, short mandant) 
    {
      return HausbankenDItem.Create(this.Adapter, hB, mandant);
    }

    public HausbankenDItem GetItem(string hB, short mandant)
    {
      return HausbankenDItem.Fetch(this.Adapter, hB, mandant, false);
    }

    public HausbankenDItem GetItem(string hB, short mandant, bool uncommittedSnapshot)
    {
      return HausbankenDItem.Fetch(this.Adapter, hB, mandant, uncommittedSnapshot);
    }

    public bool Delete(string hB, short mandant)
    {
      // Returns whatever HausbankenDItem.Delete reports; this method adds no check or handling of
      // its own.
      return HausbankenDItem.Delete(this.Adapter, hB, mandant);
    }
        
    public HausbankenDSet GetList(short mandant)
    {
      return HausbankenDSet.Fetch(this.Adapter, mandant, false);
    }

    public HausbankenDSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return HausbankenDSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }

    public HausbankenDSet GetList(string hB, short mandant, bool uncommittedSnapshot)
    {
      return HausbankenDSet.Fetch(this.Adapter, hB, mandant, uncommittedSnapshot);
    }


  }
}
