/*
 * Creates, fetches and deletes PicklistenPosSerienNrItem records keyed by pickPosId, seriennummer
 * and mandant. It fetches PicklistenPosSerienNrSet lists by mandant or by pickPosId and mandant.
 * Each method forwards its arguments, with Adapter first, to one static member of the item or set
 * type.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class PicklistenPosSerienNrFactory : EntityFactory<PicklistenPosSerienNrItem, PicklistenPosSerienNrSet>
  {
    public PicklistenPosSerienNrFactory(IEntityAdapter adapter) : base(adapter) { }

    /// <summary>
    /// seriennummer is the only string in the key and is not checked here, so handling of null or
    /// empty values is up to the item type.
    /// </summary>
    public PicklistenPosSerienNrItem Create(int pickPosId, string seriennummer, short mandant)
    {
      return PicklistenPosSerienNrItem.Create(Adapter, pickPosId, seriennummer, mandant);
    }

    public PicklistenPosSerienNrItem GetItem(int pickPosId, string seriennummer, short mandant)
    {
      return PicklistenPosSerienNrItem.Fetch(Adapter, pickPosId, seriennummer, mandant);
    }

    public PicklistenPosSerienNrItem GetItem(int pickPosId, string seriennummer, short mandant, bool uncommittedSnapshot)
    {
      return PicklistenPosSerienNrItem.Fetch(Adapter, pickPosId, seriennummer, mandant, uncommittedSnapshot);
    }

    public bool Delete(int pickPosId, string seriennummer, short mandant)
    {
      return PicklistenPosSerienNrItem.Delete(Adapter, pickPosId, seriennummer, mandant);
    }

    public PicklistenPosSerienNrSet GetList(short mandant)
    {
      return PicklistenPosSerienNrSet.Fetch(Adapter, mandant);
    }

    public PicklistenPosSerienNrSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return PicklistenPosSerienNrSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
    /// <summary>
    /// Omits seriennummer, so the set may hold several items for one pickPosId. GetList(5, 1,
    /// false) resolves here as the only three-argument overload.
    /// </summary>
    public PicklistenPosSerienNrSet GetList(int pickPosId, short mandant, bool uncommittedSnapshot)
    {
      return PicklistenPosSerienNrSet.Fetch(Adapter, pickPosId, mandant, uncommittedSnapshot);
    }
    
  } // PicklistenPosSerienNrFactory
} // PicklistenPosSerienNrFactory.cs
