/*
 * Handles PJBelegeSteuernItem records keyed by belID, erfassungstyp, mandant and steuercode, and
 * PJBelegeSteuernSet lists by mandant. Every method forwards its arguments, with the base class's
 * Adapter put first, to one static member of the item or set type, and adds no checks of its own.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class PJBelegeSteuernFactory : EntityFactory<PJBelegeSteuernItem, PJBelegeSteuernSet>
  {
    public PJBelegeSteuernFactory(IEntityAdapter adapter) : base(adapter) { }

    /// <summary>
    /// mandant and steuercode are both short and come last in that order, so a swap still compiles.
    /// GetItem and Delete take the same order.
    /// </summary>
    public PJBelegeSteuernItem Create(int belID, int erfassungstyp, short mandant, short steuercode)
    {
      return PJBelegeSteuernItem.Create(Adapter, belID, erfassungstyp, mandant, steuercode);
    }

    public PJBelegeSteuernItem GetItem(int belID, int erfassungstyp, short mandant, short steuercode)
    {
      return PJBelegeSteuernItem.Fetch(Adapter, belID, erfassungstyp, mandant, steuercode);
    }

    public PJBelegeSteuernItem GetItem(int belID, int erfassungstyp, short mandant, short steuercode, bool uncommittedSnapshot)
    {
      return PJBelegeSteuernItem.Fetch(Adapter, belID, erfassungstyp, mandant, steuercode, uncommittedSnapshot);
    }

    public bool Delete(int belID, int erfassungstyp, short mandant, short steuercode)
    {
      return PJBelegeSteuernItem.Delete(Adapter, belID, erfassungstyp, mandant, steuercode);
    }

    public PJBelegeSteuernSet GetList(short mandant)
    {
      return PJBelegeSteuernSet.Fetch(Adapter, mandant);
    }

    public PJBelegeSteuernSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return PJBelegeSteuernSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
    
  } // PJBelegeSteuernFactory
} // PJBelegeSteuernFactory.cs
