/*
 * Exposes PJBelegePositionenLagerItem records keyed by belPosID, belPosStID, platzID,
 * erfassungstyp and mandant, together with PJBelegePositionenLagerSet lists. Every method is one
 * call to a static member of the item or set type with Adapter first, and the factory keeps
 * nothing between calls.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class PJBelegePositionenLagerFactory : EntityFactory<PJBelegePositionenLagerItem, PJBelegePositionenLagerSet>
  {
    public PJBelegePositionenLagerFactory(IEntityAdapter adapter) : base(adapter) { }

    /// <summary>
    /// belPosID, belPosStID, platzID and erfassungstyp are all int, so only their position tells
    /// them apart. GetItem and Delete use the same order.
    /// </summary>
    public PJBelegePositionenLagerItem Create(int belPosID, int belPosStID, int platzID, int erfassungstyp, short mandant)
    {
      return PJBelegePositionenLagerItem.Create(Adapter, belPosID, belPosStID, platzID, erfassungstyp, mandant);
    }

    public PJBelegePositionenLagerItem GetItem(int belPosID, int belPosStID, int platzID, int erfassungstyp, short mandant)
    {
      return PJBelegePositionenLagerItem.Fetch(Adapter, belPosID, belPosStID, platzID, erfassungstyp, mandant);
    }

    public PJBelegePositionenLagerItem GetItem(int belPosID, int belPosStID, int platzID, int erfassungstyp, short mandant, bool uncommittedSnapshot)
    {
      return PJBelegePositionenLagerItem.Fetch(Adapter, belPosID, belPosStID, platzID, erfassungstyp, mandant, uncommittedSnapshot);
    }

    public bool Delete(int belPosID, int belPosStID, int platzID, int erfassungstyp, short mandant)
    {
      return PJBelegePositionenLagerItem.Delete(Adapter, belPosID, belPosStID, platzID, erfassungstyp, mandant);
    }

    public PJBelegePositionenLagerSet GetList(short mandant)
    {
      return PJBelegePositionenLagerSet.Fetch(Adapter, mandant);
    }

    public PJBelegePositionenLagerSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return PJBelegePositionenLagerSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
	/// <summary>
	/// Filters by belPosID without belPosStID or platzID, so one set can cover several key values
	/// of a position. With four arguments, as in GetList(42, 1, 1, false), this overload is the
	/// only match.
	/// </summary>
	public PJBelegePositionenLagerSet GetList(int belPosID, int erfassungstyp, short mandant, bool uncommittedSnapshot)
    {
      return PJBelegePositionenLagerSet.Fetch(Adapter, belPosID, erfassungstyp, mandant, uncommittedSnapshot);
    }
    
  } // PJBelegePositionenLagerFactory
} // PJBelegePositionenLagerFactory.cs
