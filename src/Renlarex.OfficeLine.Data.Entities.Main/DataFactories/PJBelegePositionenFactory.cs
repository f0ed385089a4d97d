/*
 * Creates, fetches and deletes PJBelegePositionenItem records keyed by belPosID, erfassungstyp and
 * mandant, and fetches PJBelegePositionenSet lists for a mandant. Each method makes one forwarding
 * call to a static member of the item or set type, with the base class's Adapter first, and adds
 * no logic of its own.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class PJBelegePositionenFactory : EntityFactory<PJBelegePositionenItem, PJBelegePositionenSet>
  {
    public PJBelegePositionenFactory(IEntityAdapter adapter) : base(adapter) { }

    public PJBelegePositionenItem Create(int belPosID, int erfassungstyp, short mandant)
    {
      return PJBelegePositionenItem.Create(Adapter, belPosID, erfassungstyp, mandant);
    }

    public PJBelegePositionenItem GetItem(int belPosID, int erfassungstyp, short mandant)
    {
      return PJBelegePositionenItem.Fetch(Adapter, belPosID, erfassungstyp, mandant);
    }

    /// <summary>
    /// Matches the overload above, except that uncommittedSnapshot is handed on as given rather
    /// than left to the item's shorter Fetch overload.
    /// </summary>
    public PJBelegePositionenItem GetItem(int belPosID, int erfassungstyp, short mandant, bool uncommittedSnapshot)
    {
      return PJBelegePositionenItem.Fetch(Adapter, belPosID, erfassungstyp, mandant, uncommittedSnapshot);
    }

    public bool Delete(int belPosID, int erfassungstyp, short mandant)
    {
      return PJBelegePositionenItem.Delete(Adapter, belPosID, erfassungstyp, mandant);
    }

    public PJBelegePositionenSet GetList(short mandant)
    {
      return PJBelegePositionenSet.Fetch(Adapter, mandant);
    }

    public PJBelegePositionenSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return PJBelegePositionenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
    
  } // PJBelegePositionenFactory
} // PJBelegePositionenFactory.cs
