/*
 * Handles PicklistenItem records keyed by pickID and mandant, and PicklistenSet lists by mandant.
 * Each method is one call to a static member of the item or set type with the base class's Adapter
 * put first, and nothing is kept between calls.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class PicklistenFactory : EntityFactory<PicklistenItem, PicklistenSet>
  {
    public PicklistenFactory(IEntityAdapter adapter) : base(adapter) { }

    public PicklistenItem Create(int pickID, short mandant)
    {
      return PicklistenItem.Create(Adapter, pickID, mandant);
    }

    public PicklistenItem GetItem(int pickID, short mandant)
    {
      return PicklistenItem.Fetch(Adapter, pickID, mandant);
    }

    /// <summary>
    /// pickID and mandant form the whole key, and uncommittedSnapshot is passed through unchanged.
    /// </summary>
    public PicklistenItem GetItem(int pickID, short mandant, bool uncommittedSnapshot)
    {
      return PicklistenItem.Fetch(Adapter, pickID, mandant, uncommittedSnapshot);
    }

    public bool Delete(int pickID, short mandant)
    {
      return PicklistenItem.Delete(Adapter, pickID, mandant);
    }

    public PicklistenSet GetList(short mandant)
    {
      return PicklistenSet.Fetch(Adapter, mandant);
    }

    public PicklistenSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return PicklistenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
    
  } // PicklistenFactory
} // PicklistenFactory.cs
