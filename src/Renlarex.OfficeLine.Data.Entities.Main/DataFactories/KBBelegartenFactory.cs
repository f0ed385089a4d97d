/*
 * Forwards create, fetch, delete and list calls for KBBelegartenItem records, each keyed by the
 * string belegart and mandant. Every method hands the base-class Adapter and its own arguments to
 * a static member of KBBelegartenItem or KBBelegartenSet.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class KBBelegartenFactory : EntityFactory<KBBelegartenItem, KBBelegartenSet>
  {
    public KBBelegartenFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }
    
    public KBBelegartenItem Create(string belegart, short mandant)
    {
      return KBBelegartenItem.Create(Adapter, belegart, mandant);
    }
    
    /// <summary>
    /// The Fetch overload without a snapshot flag is used, so the default comes from the item type.
    /// </summary>
    public KBBelegartenItem GetItem(string belegart, short mandant)
    {
      return KBBelegartenItem.Fetch(Adapter, belegart, mandant);
    }
    
    public KBBelegartenItem GetItem(string belegart, short mandant, bool uncommittedSnapshot)
    {
      return KBBelegartenItem.Fetch(Adapter, belegart, mandant, uncommittedSnapshot);
    }
    
    /// <summary>
    /// Returns the item type's Delete result as is.
    /// </summary>
    public Boolean Delete(string belegart, short mandant)
    {
      return KBBelegartenItem.Delete(Adapter, belegart, mandant);
    }
    
    /// <summary>
    /// The list is filtered by mandant; belegart is not used.
    /// </summary>
    public KBBelegartenSet GetList(short mandant)
    {
      return KBBelegartenSet.Fetch(Adapter, mandant);
    }
    
    public KBBelegartenSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return KBBelegartenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
  }
}
