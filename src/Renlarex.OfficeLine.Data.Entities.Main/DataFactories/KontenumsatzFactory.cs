/*
 * Forwards create, fetch, delete and list calls for KontenumsatzItem records, whose key has eight
 * parts: kto, periode, wKz, anlagenbuchung, planung, ktoTyp, mandant, journal. Every method passes
 * these unchanged to static members of KontenumsatzItem or KontenumsatzSet, along with the Adapter
 * from the EntityFactory base.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class KontenumsatzFactory : EntityFactory<KontenumsatzItem, KontenumsatzSet>
  {
    public KontenumsatzFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }
    
    /// <summary>
    /// Unlike most factories here, mandant is not last: journal follows it. Five of the parts are
    /// short, so a wrong order still compiles.
    /// </summary>
    public KontenumsatzItem Create(string kto, int periode, string wKz, short anlagenbuchung, short planung, short ktoTyp, short mandant, short journal)
    {
      return KontenumsatzItem.Create(Adapter, kto, periode, wKz, anlagenbuchung, planung, ktoTyp, mandant, journal);
    }
    
    public KontenumsatzItem GetItem(string kto, int periode, string wKz, short anlagenbuchung, short planung, short ktoTyp, short mandant, short journal)
    {
      return KontenumsatzItem.Fetch(Adapter, kto, periode, wKz, anlagenbuchung, planung, ktoTyp, mandant, journal);
    }
    
    /// <summary>
    /// Adds uncommittedSnapshot after all eight key parts.
    /// </summary>
    public KontenumsatzItem GetItem(string kto, int periode, string wKz, short anlagenbuchung, short planung, short ktoTyp, short mandant, short journal, bool uncommittedSnapshot)
    {
      return KontenumsatzItem.Fetch(Adapter, kto, periode, wKz, anlagenbuchung, planung, ktoTyp, mandant, journal, uncommittedSnapshot);
    }
    
    /// <summary>
    /// Deletes through the item type and returns its Boolean.
    /// </summary>
    public Boolean Delete(string kto, int periode, string wKz, short anlagenbuchung, short planung, short ktoTyp, short mandant, short journal)
    {
      return KontenumsatzItem.Delete(Adapter, kto, periode, wKz, anlagenbuchung, planung, ktoTyp, mandant, journal);
    }
    
    /// <summary>
    /// Filters only by mandant, across all periods and accounts.
    /// </summary>
    public KontenumsatzSet GetList(short mandant)
    {
      return KontenumsatzSet.Fetch(Adapter, mandant);
    }
    
    public KontenumsatzSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return KontenumsatzSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
  }
}
