/*
 * Manages PicklistenPosItem records keyed by pickPosID and mandant, and PicklistenPosSet lists by
 * mandant, by kommissionierID or by pickID. Every method forwards, with Adapter first, to a static
 * member of the item or set type and keeps no state.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class PicklistenPosFactory : EntityFactory<PicklistenPosItem, PicklistenPosSet>
  {
    public PicklistenPosFactory(IEntityAdapter adapter) : base(adapter) { }

    public PicklistenPosItem Create(int pickPosID, short mandant)
    {
      return PicklistenPosItem.Create(Adapter, pickPosID, mandant);
    }

    public PicklistenPosItem GetItem(int pickPosID, short mandant)
    {
      return PicklistenPosItem.Fetch(Adapter, pickPosID, mandant);
    }

    public PicklistenPosItem GetItem(int pickPosID, short mandant, bool uncommittedSnapshot)
    {
      return PicklistenPosItem.Fetch(Adapter, pickPosID, mandant, uncommittedSnapshot);
    }

    public bool Delete(int pickPosID, short mandant)
    {
      return PicklistenPosItem.Delete(Adapter, pickPosID, mandant);
    }

    public PicklistenPosSet GetList(short mandant)
    {
      return PicklistenPosSet.Fetch(Adapter, mandant);
    }

    public PicklistenPosSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return PicklistenPosSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
    /// <summary>
    /// Carries its own name because an overload taking (int, short, bool) can exist only once, and
    /// GetListByPicklisten needs that same signature.
    /// </summary>
    public PicklistenPosSet GetListByKommissionierung(int kommissionierID, short mandant, bool uncommittedSnapshot)
    {
      return PicklistenPosSet.FetchByKommissionierung(Adapter, kommissionierID, mandant, uncommittedSnapshot);
    }
    /// <summary>
    /// Selects by pickID, not by the pickPosID used as the item key. The int passed is handed to
    /// FetchByPicklisten unchanged.
    /// </summary>
    public PicklistenPosSet GetListByPicklisten(int pickID, short mandant, bool uncommittedSnapshot)
    {
      return PicklistenPosSet.FetchByPicklisten(Adapter, pickID, mandant, uncommittedSnapshot);
    }
    
  } // PicklistenPosFactory
} // PicklistenPosFactory.cs
