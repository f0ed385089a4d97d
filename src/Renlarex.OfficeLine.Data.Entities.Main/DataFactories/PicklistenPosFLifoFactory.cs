/*
 * Exposes PicklistenPosFLifoItem records keyed by pickPosID, bestandsID and mandant, and
 * PicklistenPosFLifoSet lists by mandant or by pickPosID and mandant. Each method forwards its
 * arguments unchanged, with the base class's Adapter first, to a static member of the item or set
 * type.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class PicklistenPosFLifoFactory : EntityFactory<PicklistenPosFLifoItem, PicklistenPosFLifoSet>
  {
    public PicklistenPosFLifoFactory(IEntityAdapter adapter) : base(adapter) { }

    /// <summary>
    /// pickPosID and bestandsID are both int, so a swap still compiles. GetItem and Delete take the
    /// same order.
    /// </summary>
    public PicklistenPosFLifoItem Create(int pickPosID, int bestandsID, short mandant)
    {
      return PicklistenPosFLifoItem.Create(Adapter, pickPosID, bestandsID, mandant);
    }

    public PicklistenPosFLifoItem GetItem(int pickPosID, int bestandsID, short mandant)
    {
      return PicklistenPosFLifoItem.Fetch(Adapter, pickPosID, bestandsID, mandant);
    }

    public PicklistenPosFLifoItem GetItem(int pickPosID, int bestandsID, short mandant, bool uncommittedSnapshot)
    {
      return PicklistenPosFLifoItem.Fetch(Adapter, pickPosID, bestandsID, mandant, uncommittedSnapshot);
    }

    public bool Delete(int pickPosID, int bestandsID, short mandant)
    {
      return PicklistenPosFLifoItem.Delete(Adapter, pickPosID, bestandsID, mandant);
    }

    public PicklistenPosFLifoSet GetList(short mandant)
    {
      return PicklistenPosFLifoSet.Fetch(Adapter, mandant);
    }

    public PicklistenPosFLifoSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return PicklistenPosFLifoSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
    /// <summary>
    /// Leaves bestandsID out, so the set can hold several items for one pickPosID. A three-argument
    /// call such as GetList(5, 1, true) resolves here.
    /// </summary>
    public PicklistenPosFLifoSet GetList(int pickPosID, short mandant, bool uncommittedSnapshot)
    {
      return PicklistenPosFLifoSet.Fetch(Adapter, pickPosID, mandant, uncommittedSnapshot);
    }
    
  } // PicklistenPosFLifoFactory
} // PicklistenPosFLifoFactory.cs
