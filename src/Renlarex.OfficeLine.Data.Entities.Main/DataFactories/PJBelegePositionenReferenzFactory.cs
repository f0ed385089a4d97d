/*
 * Manages PJBelegePositionenReferenzItem records and PJBelegePositionenReferenzSet lists. The item
 * key is belPosID, five values referenz1 to referenz5, erfassungstyp and mandant. Create, GetItem
 * and Delete take this full eight-part key in one fixed order, and the list methods select by
 * mandant or by belPosID, erfassungstyp and mandant. All calls forward to static members of the
 * item or set type with Adapter first.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class PJBelegePositionenReferenzFactory : EntityFactory<PJBelegePositionenReferenzItem, PJBelegePositionenReferenzSet>
  {
    public PJBelegePositionenReferenzFactory(IEntityAdapter adapter) : base(adapter) { }

    /// <summary>
    /// Seven int parameters come in a row. A swapped referenz value still compiles but passes a
    /// different key, so callers must keep the order shown, which GetItem and Delete repeat.
    /// </summary>
    public PJBelegePositionenReferenzItem Create(int belPosID, int referenz1, int referenz2, int referenz3, int referenz4, int referenz5, int erfassungstyp, short mandant)
    {
      return PJBelegePositionenReferenzItem.Create(Adapter, belPosID, referenz1, referenz2, referenz3, referenz4, referenz5, erfassungstyp, mandant);
    }

    public PJBelegePositionenReferenzItem GetItem(int belPosID, int referenz1, int referenz2, int referenz3, int referenz4, int referenz5, int erfassungstyp, short mandant)
    {
      return PJBelegePositionenReferenzItem.Fetch(Adapter, belPosID, referenz1, referenz2, referenz3, referenz4, referenz5, erfassungstyp, mandant);
    }

    public PJBelegePositionenReferenzItem GetItem(int belPosID, int referenz1, int referenz2, int referenz3, int referenz4, int referenz5, int erfassungstyp, short mandant, bool uncommittedSnapshot)
    {
      return PJBelegePositionenReferenzItem.Fetch(Adapter, belPosID, referenz1, referenz2, referenz3, referenz4, referenz5, erfassungstyp, mandant, uncommittedSnapshot);
    }

    public bool Delete(int belPosID, int referenz1, int referenz2, int referenz3, int referenz4, int referenz5, int erfassungstyp, short mandant)
    {
      return PJBelegePositionenReferenzItem.Delete(Adapter, belPosID, referenz1, referenz2, referenz3, referenz4, referenz5, erfassungstyp, mandant);
    }

    public PJBelegePositionenReferenzSet GetList(short mandant)
    {
      return PJBelegePositionenReferenzSet.Fetch(Adapter, mandant);
    }

    public PJBelegePositionenReferenzSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return PJBelegePositionenReferenzSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }

    /// <summary>
    /// Leaves out referenz1 to referenz5, so the set is filtered only by belPosID, erfassungstyp
    /// and mandant. GetList(42, 1, 1, true) resolves here because no other overload takes four
    /// arguments.
    /// </summary>
    public PJBelegePositionenReferenzSet GetList(int belPosID, int erfassungstyp, short mandant, bool uncommittedSnapshot)
    {
      return PJBelegePositionenReferenzSet.Fetch(Adapter, belPosID, erfassungstyp, mandant, uncommittedSnapshot );
    }
  } // PJBelegePositionenReferenzFactory
} // PJBelegePositionenReferenzFactory.cs
