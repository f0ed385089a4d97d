/*
 * Creates, fetches and deletes PJBelegeInfoItem records through a four-part key of belID,
 * sortierung, erfassungstyp and mandant, and fetches PJBelegeInfoSet lists by mandant. All methods
 * pass their arguments straight on, with Adapter first, to the matching static member of the item
 * or set type. The factory adds no checks.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class PJBelegeInfoFactory : EntityFactory<PJBelegeInfoItem, PJBelegeInfoSet>
  {
    public PJBelegeInfoFactory(IEntityAdapter adapter) : base(adapter) { }

    /// <summary>
    /// belID, sortierung and erfassungstyp are all int, so the compiler cannot catch them being
    /// passed in the wrong order. GetItem and Delete expect the same order.
    /// </summary>
    public PJBelegeInfoItem Create(int belID, int sortierung, int erfassungstyp, short mandant)
    {
      return PJBelegeInfoItem.Create(Adapter, belID, sortierung, erfassungstyp, mandant);
    }

    public PJBelegeInfoItem GetItem(int belID, int sortierung, int erfassungstyp, short mandant)
    {
      return PJBelegeInfoItem.Fetch(Adapter, belID, sortierung, erfassungstyp, mandant);
    }

    public PJBelegeInfoItem GetItem(int belID, int sortierung, int erfassungstyp, short mandant, bool uncommittedSnapshot)
    {
      return PJBelegeInfoItem.Fetch(Adapter, belID, sortierung, erfassungstyp, mandant, uncommittedSnapshot);
    }

    public bool Delete(int belID, int sortierung, int erfassungstyp, short mandant)
    {
      return PJBelegeInfoItem.Delete(Adapter, belID, sortierung, erfassungstyp, mandant);
    }

    public PJBelegeInfoSet GetList(short mandant)
    {
      return PJBelegeInfoSet.Fetch(Adapter, mandant);
    }

    public PJBelegeInfoSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return PJBelegeInfoSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
    
  } // PJBelegeInfoFactory
} // PJBelegeInfoFactory.cs
