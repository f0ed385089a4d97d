/*
 * Creates, fetches and deletes PJBelegePositionenSerienNrItem records through a six-part key:
 * belPosID, belPosStID, platzID, seriennummer, erfassungstyp and mandant.
 * PJBelegePositionenSerienNrSet lists come either for a mandant or for one belPosID, belPosStID
 * and platzID. Each method is a single forward, with Adapter first, to a static member of the item
 * or set type, and the factory holds no state of its own.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class PJBelegePositionenSerienNrFactory : EntityFactory<PJBelegePositionenSerienNrItem, PJBelegePositionenSerienNrSet>
  {
    public PJBelegePositionenSerienNrFactory(IEntityAdapter adapter) : base(adapter) { }

    /// <summary>
    /// seriennummer is the only string in the key. Nothing here checks it, so whether null or empty
    /// is accepted is left to the item type.
    /// </summary>
    public PJBelegePositionenSerienNrItem Create(int belPosID, int belPosStID, int platzID, string seriennummer, int erfassungstyp, short mandant)
    {
      return PJBelegePositionenSerienNrItem.Create(Adapter, belPosID, belPosStID, platzID, seriennummer, erfassungstyp, mandant);
    }

    public PJBelegePositionenSerienNrItem GetItem(int belPosID, int belPosStID, int platzID, string seriennummer, int erfassungstyp, short mandant)
    {
      return PJBelegePositionenSerienNrItem.Fetch(Adapter, belPosID, belPosStID, platzID, seriennummer, erfassungstyp, mandant);
    }

    public PJBelegePositionenSerienNrItem GetItem(int belPosID, int belPosStID, int platzID, string seriennummer, int erfassungstyp, short mandant, bool uncommittedSnapshot)
    {
      return PJBelegePositionenSerienNrItem.Fetch(Adapter, belPosID, belPosStID, platzID, seriennummer, erfassungstyp, mandant, uncommittedSnapshot);
    }

    public bool Delete(int belPosID, int belPosStID, int platzID, string seriennummer, int erfassungstyp, short mandant)
    {
      return PJBelegePositionenSerienNrItem.Delete(Adapter, belPosID, belPosStID, platzID, seriennummer, erfassungstyp, mandant);
    }

    public PJBelegePositionenSerienNrSet GetList(short mandant)
    {
      return PJBelegePositionenSerienNrSet.Fetch(Adapter, mandant);
    }

    public PJBelegePositionenSerienNrSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return PJBelegePositionenSerienNrSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
	/// <summary>
	/// Omits seriennummer, so the set can hold every item matching the three ints, erfassungstyp
	/// and mandant. GetList(7, 0, 3, 1, 1, false) lands here as the only six-argument overload.
	/// </summary>
	public PJBelegePositionenSerienNrSet GetList(int belPosID, int belPosStID, int platzID, int erfassungstyp, short mandant, bool uncommittedSnapshot)
    {
      return PJBelegePositionenSerienNrSet.Fetch(Adapter, belPosID, belPosStID, platzID, erfassungstyp, mandant, uncommittedSnapshot);
    }
    
  } // PJBelegePositionenSerienNrFactory
} // PJBelegePositionenSerienNrFactory.cs
