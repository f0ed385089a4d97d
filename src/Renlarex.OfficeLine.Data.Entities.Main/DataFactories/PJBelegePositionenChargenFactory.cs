/*
 * Handles PJBelegePositionenChargenItem records, whose key has seven parts: belPosID, belPosStID,
 * platzID, charge, erfassungstyp, mandant and bestandsID. Create, GetItem and Delete take that
 * whole key. The list methods fetch a PJBelegePositionenChargenSet either by mandant alone or by
 * the first three ints plus erfassungstyp and mandant. Every method forwards to a static member of
 * the item or set type with Adapter in front.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class PJBelegePositionenChargenFactory : EntityFactory<PJBelegePositionenChargenItem, PJBelegePositionenChargenSet>
  {
    public PJBelegePositionenChargenFactory(IEntityAdapter adapter) : base(adapter) { }

    /// <summary>
    /// mandant comes before bestandsID here, not last, and GetItem and Delete keep that same order.
    /// </summary>
    public PJBelegePositionenChargenItem Create(int belPosID, int belPosStID, int platzID, string charge, int erfassungstyp, short mandant, int bestandsID)
    {
      return PJBelegePositionenChargenItem.Create(Adapter, belPosID, belPosStID, platzID, charge, erfassungstyp, mandant, bestandsID);
    }

    public PJBelegePositionenChargenItem GetItem(int belPosID, int belPosStID, int platzID, string charge, int erfassungstyp, short mandant, int bestandsID)
    {
      return PJBelegePositionenChargenItem.Fetch(Adapter, belPosID, belPosStID, platzID, charge, erfassungstyp, mandant, bestandsID);
    }

    public PJBelegePositionenChargenItem GetItem(int belPosID, int belPosStID, int platzID, string charge, int erfassungstyp, short mandant, int bestandsID, bool uncommittedSnapshot)
    {
      return PJBelegePositionenChargenItem.Fetch(Adapter, belPosID, belPosStID, platzID, charge, erfassungstyp, mandant, bestandsID, uncommittedSnapshot);
    }

    public bool Delete(int belPosID, int belPosStID, int platzID, string charge, int erfassungstyp, short mandant, int bestandsID)
    {
      return PJBelegePositionenChargenItem.Delete(Adapter, belPosID, belPosStID, platzID, charge, erfassungstyp, mandant, bestandsID);
    }

    public PJBelegePositionenChargenSet GetList(short mandant)
    {
      return PJBelegePositionenChargenSet.Fetch(Adapter, mandant);
    }

    public PJBelegePositionenChargenSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return PJBelegePositionenChargenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
    /// <summary>
    /// Filters on five of the seven key parts and leaves out charge and bestandsID, so the set may
    /// hold several items for one belPosID, belPosStID and platzID. GetList(10, 2, 3, 1, 1, false)
    /// picks this overload because it is the only one with six arguments.
    /// </summary>
    public PJBelegePositionenChargenSet GetList(int belPosID, int belPosStID, int platzID, int erfassungstyp, short mandant, bool uncommittedSnapshot)
    {
      return PJBelegePositionenChargenSet.Fetch(Adapter, belPosID, belPosStID, platzID, erfassungstyp, mandant, uncommittedSnapshot);
    }
    
  } // PJBelegePositionenChargenFactory
} // PJBelegePositionenChargenFactory.cs
