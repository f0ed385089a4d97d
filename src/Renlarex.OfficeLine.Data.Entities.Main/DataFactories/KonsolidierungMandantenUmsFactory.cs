/*
 * Forwards create, fetch, delete and list calls for KonsolidierungMandantenUmsItem records, adding
 * the base-class Adapter to each static call on the item or set type. Items use the five-part key
 * quelleKto, quelleName, quelleMandant, ktoTyp, mandant. An extra list method narrows a mandant's
 * rows to one quelleName and quelleMandant.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class KonsolidierungMandantenUmsFactory : EntityFactory<KonsolidierungMandantenUmsItem, KonsolidierungMandantenUmsSet>
  {
    public KonsolidierungMandantenUmsFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }
    
    /// <summary>
    /// quelleMandant, ktoTyp and mandant are all short, so the compiler cannot catch their order;
    /// it must match the item type's key order.
    /// </summary>
    public KonsolidierungMandantenUmsItem Create(string quelleKto, string quelleName, short quelleMandant, short ktoTyp, short mandant)
    {
      return KonsolidierungMandantenUmsItem.Create(Adapter, quelleKto, quelleName, quelleMandant, ktoTyp, mandant);
    }
    
    public KonsolidierungMandantenUmsItem GetItem(string quelleKto, string quelleName, short quelleMandant, short ktoTyp, short mandant)
    {
      return KonsolidierungMandantenUmsItem.Fetch(Adapter, quelleKto, quelleName, quelleMandant, ktoTyp, mandant);
    }
    
    /// <summary>
    /// Passes uncommittedSnapshot through to the item type; the shorter overload relies on its
    /// default.
    /// </summary>
    public KonsolidierungMandantenUmsItem GetItem(string quelleKto, string quelleName, short quelleMandant, short ktoTyp, short mandant, bool uncommittedSnapshot)
    {
      return KonsolidierungMandantenUmsItem.Fetch(Adapter, quelleKto, quelleName, quelleMandant, ktoTyp, mandant, uncommittedSnapshot);
    }
    
    /// <summary>
    /// The Boolean is whatever the item type's Delete reports.
    /// </summary>
    public Boolean Delete(string quelleKto, string quelleName, short quelleMandant, short ktoTyp, short mandant)
    {
      return KonsolidierungMandantenUmsItem.Delete(Adapter, quelleKto, quelleName, quelleMandant, ktoTyp, mandant);
    }
    
    /// <summary>
    /// Lists by mandant only.
    /// </summary>
    public KonsolidierungMandantenUmsSet GetList(short mandant)
    {
      return KonsolidierungMandantenUmsSet.Fetch(Adapter, mandant);
    }
    
    public KonsolidierungMandantenUmsSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return KonsolidierungMandantenUmsSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }

    /// <summary>
    /// Filters on the key parts quelleName and quelleMandant within mandant, leaving quelleKto and
    /// ktoTyp open. This filter has no overload without uncommittedSnapshot.
    /// </summary>
    public KonsolidierungMandantenUmsSet GetList(string quelleName, short quelleMandant, short mandant, bool uncommittedSnapshot)
    {
      return KonsolidierungMandantenUmsSet.Fetch(Adapter, quelleName, quelleMandant, mandant, uncommittedSnapshot);
    }
  }
}
