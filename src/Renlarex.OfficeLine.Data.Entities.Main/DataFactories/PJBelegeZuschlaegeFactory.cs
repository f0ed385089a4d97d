/*
 * Exposes PJBelegeZuschlaegeItem records through a six-part key of belID, zuschlagID, vorPosID,
 * steuerperiode, erfassungstyp and mandant, plus PJBelegeZuschlaegeSet lists by mandant. Each
 * method forwards its arguments unchanged, with Adapter first, to one static member of the item or
 * set type, so the factory adds no checks and holds no state.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class PJBelegeZuschlaegeFactory : EntityFactory<PJBelegeZuschlaegeItem, PJBelegeZuschlaegeSet>
  {
    public PJBelegeZuschlaegeFactory(IEntityAdapter adapter) : base(adapter) { }

    /// <summary>
    /// Five int key parts come before mandant, and only their position tells them apart. GetItem
    /// and Delete repeat this order.
    /// </summary>
    public PJBelegeZuschlaegeItem Create(int belID, int zuschlagID, int vorPosID, int steuerperiode, int erfassungstyp, short mandant)
    {
      return PJBelegeZuschlaegeItem.Create(Adapter, belID, zuschlagID, vorPosID, steuerperiode, erfassungstyp, mandant);
    }

    public PJBelegeZuschlaegeItem GetItem(int belID, int zuschlagID, int vorPosID, int steuerperiode, int erfassungstyp, short mandant)
    {
      return PJBelegeZuschlaegeItem.Fetch(Adapter, belID, zuschlagID, vorPosID, steuerperiode, erfassungstyp, mandant);
    }

    public PJBelegeZuschlaegeItem GetItem(int belID, int zuschlagID, int vorPosID, int steuerperiode, int erfassungstyp, short mandant, bool uncommittedSnapshot)
    {
      return PJBelegeZuschlaegeItem.Fetch(Adapter, belID, zuschlagID, vorPosID, steuerperiode, erfassungstyp, mandant, uncommittedSnapshot);
    }

    public bool Delete(int belID, int zuschlagID, int vorPosID, int steuerperiode, int erfassungstyp, short mandant)
    {
      return PJBelegeZuschlaegeItem.Delete(Adapter, belID, zuschlagID, vorPosID, steuerperiode, erfassungstyp, mandant);
    }

    public PJBelegeZuschlaegeSet GetList(short mandant)
    {
      return PJBelegeZuschlaegeSet.Fetch(Adapter, mandant);
    }

    /// <summary>
    /// The only list filters are mandant and uncommittedSnapshot, and no overload narrows the list
    /// by belID.
    /// </summary>
    public PJBelegeZuschlaegeSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return PJBelegeZuschlaegeSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
    
  } // PJBelegeZuschlaegeFactory
} // PJBelegeZuschlaegeFactory.cs
