/*
 * Creates, fetches and deletes PicklistenPosChargenItem records keyed by pickPosId, charge and
 * mandant. It fetches PicklistenPosChargenSet lists by mandant or by pickPosId and mandant. Every
 * method forwards to a static member of the item or set type with Adapter first and holds no
 * state.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class PicklistenPosChargenFactory : EntityFactory<PicklistenPosChargenItem, PicklistenPosChargenSet>
  {
    public PicklistenPosChargenFactory(IEntityAdapter adapter) : base(adapter) { }

    public PicklistenPosChargenItem Create(int pickPosId, string charge, short mandant)
    {
      return PicklistenPosChargenItem.Create(Adapter, pickPosId, charge, mandant);
    }

    public PicklistenPosChargenItem GetItem(int pickPosId, string charge, short mandant)
    {
      return PicklistenPosChargenItem.Fetch(Adapter, pickPosId, charge, mandant);
    }

    public PicklistenPosChargenItem GetItem(int pickPosId, string charge, short mandant, bool uncommittedSnapshot)
    {
      return PicklistenPosChargenItem.Fetch(Adapter, pickPosId, charge, mandant, uncommittedSnapshot);
    }

    public bool Delete(int pickPosId, string charge, short mandant)
    {
      return PicklistenPosChargenItem.Delete(Adapter, pickPosId, charge, mandant);
    }

    public PicklistenPosChargenSet GetList(short mandant)
    {
      return PicklistenPosChargenSet.Fetch(Adapter, mandant);
    }

    public PicklistenPosChargenSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return PicklistenPosChargenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
    /// <summary>
    /// Drops charge from the key, so the set can hold several items for one pickPosId. GetList(5,
    /// 1, false) picks this overload over GetList(short, bool) because it has three arguments.
    /// </summary>
    public PicklistenPosChargenSet GetList(int pickPosId, short mandant, bool uncommittedSnapshot)
    {
      return PicklistenPosChargenSet.Fetch(Adapter, pickPosId, mandant, uncommittedSnapshot);
    }
    
  } // PicklistenPosChargenFactory
} // PicklistenPosChargenFactory.cs
