/*
 * Forwards create, fetch, delete and list calls for KontendruckItem records to static members of
 * KontendruckItem and KontendruckSet, passing the base-class Adapter each time. Items are keyed by
 * jahr, ktoTyp, kto, journal and mandant in that order.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class KontendruckFactory : EntityFactory<KontendruckItem, KontendruckSet>
  {
    public KontendruckFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }
    
    /// <summary>
    /// Four of the five key parts are short, so jahr, ktoTyp, journal and mandant can be swapped
    /// without a compiler error. The order must match the item type.
    /// </summary>
    public KontendruckItem Create(short jahr, short ktoTyp, string kto, short journal, short mandant)
    {
      return KontendruckItem.Create(Adapter, jahr, ktoTyp, kto, journal, mandant);
    }
    
    public KontendruckItem GetItem(short jahr, short ktoTyp, string kto, short journal, short mandant)
    {
      return KontendruckItem.Fetch(Adapter, jahr, ktoTyp, kto, journal, mandant);
    }
    
    /// <summary>
    /// Same lookup as the overload above, with uncommittedSnapshot forwarded.
    /// </summary>
    public KontendruckItem GetItem(short jahr, short ktoTyp, string kto, short journal, short mandant, bool uncommittedSnapshot)
    {
      return KontendruckItem.Fetch(Adapter, jahr, ktoTyp, kto, journal, mandant, uncommittedSnapshot);
    }
    
    /// <summary>
    /// Returns the item type's Delete result.
    /// </summary>
    public Boolean Delete(short jahr, short ktoTyp, string kto, short journal, short mandant)
    {
      return KontendruckItem.Delete(Adapter, jahr, ktoTyp, kto, journal, mandant);
    }
    
    /// <summary>
    /// The list is narrowed by mandant alone.
    /// </summary>
    public KontendruckSet GetList(short mandant)
    {
      return KontendruckSet.Fetch(Adapter, mandant);
    }
    
    public KontendruckSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return KontendruckSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
  }
}
