/*
 * Gives access to PJBelegeItem records keyed by belID, erfassungstyp and mandant, and to
 * PJBelegeSet lists filtered by mandant. Each method is a single call to a static Create, Fetch or
 * Delete on the item or set type, with the base class's Adapter as the first argument, so the
 * factory itself holds no state.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class PJBelegeFactory : EntityFactory<PJBelegeItem, PJBelegeSet>
  {
    public PJBelegeFactory(IEntityAdapter adapter) : base(adapter) { }

    /// <summary>
    /// The key goes on in the order belID, erfassungstyp, mandant. Swapping the two int arguments
    /// still compiles but passes a different key.
    /// </summary>
    public PJBelegeItem Create(int belID, int erfassungstyp, short mandant)
    {
      return PJBelegeItem.Create(Adapter, belID, erfassungstyp, mandant);
    }

    public PJBelegeItem GetItem(int belID, int erfassungstyp, short mandant)
    {
      return PJBelegeItem.Fetch(Adapter, belID, erfassungstyp, mandant);
    }

    public PJBelegeItem GetItem(int belID, int erfassungstyp, short mandant, bool uncommittedSnapshot)
    {
      return PJBelegeItem.Fetch(Adapter, belID, erfassungstyp, mandant, uncommittedSnapshot);
    }

    public bool Delete(int belID, int erfassungstyp, short mandant)
    {
      return PJBelegeItem.Delete(Adapter, belID, erfassungstyp, mandant);
    }

    public PJBelegeSet GetList(short mandant)
    {
      return PJBelegeSet.Fetch(Adapter, mandant);
    }

    public PJBelegeSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return PJBelegeSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
    
  } // PJBelegeFactory
} // PJBelegeFactory.cs
