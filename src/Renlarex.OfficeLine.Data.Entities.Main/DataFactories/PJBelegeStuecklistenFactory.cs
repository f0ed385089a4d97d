/*
 * Creates, fetches and deletes PJBelegeStuecklistenItem records keyed by belPosStID, erfassungstyp
 * and mandant, and fetches PJBelegeStuecklistenSet lists for a mandant. Each method is one
 * forwarding call, with Adapter first, to a static member of the item or set type, and adds no
 * checks.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class PJBelegeStuecklistenFactory : EntityFactory<PJBelegeStuecklistenItem, PJBelegeStuecklistenSet>
  {
    public PJBelegeStuecklistenFactory(IEntityAdapter adapter) : base(adapter) { }

    /// <summary>
    /// The key starts with belPosStID, not belPosID as in the position factories, although both are
    /// plain int values.
    /// </summary>
    public PJBelegeStuecklistenItem Create(int belPosStID, int erfassungstyp, short mandant)
    {
      return PJBelegeStuecklistenItem.Create(Adapter, belPosStID, erfassungstyp, mandant);
    }

    public PJBelegeStuecklistenItem GetItem(int belPosStID, int erfassungstyp, short mandant)
    {
      return PJBelegeStuecklistenItem.Fetch(Adapter, belPosStID, erfassungstyp, mandant);
    }

    public PJBelegeStuecklistenItem GetItem(int belPosStID, int erfassungstyp, short mandant, bool uncommittedSnapshot)
    {
      return PJBelegeStuecklistenItem.Fetch(Adapter, belPosStID, erfassungstyp, mandant, uncommittedSnapshot);
    }

    public bool Delete(int belPosStID, int erfassungstyp, short mandant)
    {
      return PJBelegeStuecklistenItem.Delete(Adapter, belPosStID, erfassungstyp, mandant);
    }

    public PJBelegeStuecklistenSet GetList(short mandant)
    {
      return PJBelegeStuecklistenSet.Fetch(Adapter, mandant);
    }

    /// <summary>
    /// Hands uncommittedSnapshot on unchanged, whereas the one-argument overload above leaves that
    /// choice to the set type.
    /// </summary>
    public PJBelegeStuecklistenSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return PJBelegeStuecklistenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
    
  } // PJBelegeStuecklistenFactory
} // PJBelegeStuecklistenFactory.cs
