/*
 * Manages PJRechnungenItem records keyed by belID, rechnungBelID, erfassungstyp and mandant, and
 * PJRechnungenSet lists by mandant. Each method is a single forwarding call, with the base class's
 * Adapter put first, to a static member of the item or set type.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class PJRechnungenFactory : EntityFactory<PJRechnungenItem, PJRechnungenSet>
  {
    public PJRechnungenFactory(IEntityAdapter adapter) : base(adapter) { }

    /// <summary>
    /// belID and rechnungBelID are both int and sit side by side, so swapping them still compiles.
    /// GetItem and Delete use the same order.
    /// </summary>
    public PJRechnungenItem Create(int belID, int rechnungBelID, int erfassungstyp, short mandant)
    {
      return PJRechnungenItem.Create(Adapter, belID, rechnungBelID, erfassungstyp, mandant);
    }

    public PJRechnungenItem GetItem(int belID, int rechnungBelID, int erfassungstyp, short mandant)
    {
      return PJRechnungenItem.Fetch(Adapter, belID, rechnungBelID, erfassungstyp, mandant);
    }

    public PJRechnungenItem GetItem(int belID, int rechnungBelID, int erfassungstyp, short mandant, bool uncommittedSnapshot)
    {
      return PJRechnungenItem.Fetch(Adapter, belID, rechnungBelID, erfassungstyp, mandant, uncommittedSnapshot);
    }

    public bool Delete(int belID, int rechnungBelID, int erfassungstyp, short mandant)
    {
      return PJRechnungenItem.Delete(Adapter, belID, rechnungBelID, erfassungstyp, mandant);
    }

    public PJRechnungenSet GetList(short mandant)
    {
      return PJRechnungenSet.Fetch(Adapter, mandant);
    }

    public PJRechnungenSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return PJRechnungenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
    
  } // PJRechnungenFactory
} // PJRechnungenFactory.cs
