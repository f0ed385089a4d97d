/*
 * Forwards create, fetch, delete and list calls for KonsolidierungMandantenItem records to static
 * members of the item and set types, adding the Adapter from the EntityFactory base. Items are
 * keyed by quelleName, quelleMandant and mandant in that order.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class KonsolidierungMandantenFactory : EntityFactory<KonsolidierungMandantenItem, KonsolidierungMandantenSet>
  {
    public KonsolidierungMandantenFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }
    
    /// <summary>
    /// quelleMandant and mandant are both short and sit next to each other, so swapping them still
    /// compiles but addresses another key.
    /// </summary>
    public KonsolidierungMandantenItem Create(string quelleName, short quelleMandant, short mandant)
    {
      return KonsolidierungMandantenItem.Create(Adapter, quelleName, quelleMandant, mandant);
    }
    
    public KonsolidierungMandantenItem GetItem(string quelleName, short quelleMandant, short mandant)
    {
      return KonsolidierungMandantenItem.Fetch(Adapter, quelleName, quelleMandant, mandant);
    }
    
    /// <summary>
    /// The snapshot-aware variant of the lookup above; the shorter overload uses the item type's
    /// own Fetch default.
    /// </summary>
    public KonsolidierungMandantenItem GetItem(string quelleName, short quelleMandant, short mandant, bool uncommittedSnapshot)
    {
      return KonsolidierungMandantenItem.Fetch(Adapter, quelleName, quelleMandant, mandant, uncommittedSnapshot);
    }
    
    /// <summary>
    /// Returns the item type's Delete result unchanged.
    /// </summary>
    public Boolean Delete(string quelleName, short quelleMandant, short mandant)
    {
      return KonsolidierungMandantenItem.Delete(Adapter, quelleName, quelleMandant, mandant);
    }
    
    /// <summary>
    /// Filters on mandant only; quelleName and quelleMandant are not used.
    /// </summary>
    public KonsolidierungMandantenSet GetList(short mandant)
    {
      return KonsolidierungMandantenSet.Fetch(Adapter, mandant);
    }
    
    public KonsolidierungMandantenSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return KonsolidierungMandantenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }

  }
}
