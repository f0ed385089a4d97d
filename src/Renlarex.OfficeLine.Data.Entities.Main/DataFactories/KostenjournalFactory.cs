/*
 * Forwards create, fetch, delete and list calls for KostenjournalItem records, adding the Adapter
 * from the EntityFactory base. Single items are addressed by an int iD and lists by mandant.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class KostenjournalFactory : EntityFactory<KostenjournalItem, KostenjournalSet>
  {
    public KostenjournalFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }
    
    /// <summary>
    /// The caller passes no key; the item type's Create receives only the adapter.
    /// </summary>
    public KostenjournalItem Create()
    {
      return KostenjournalItem.Create(Adapter);
    }
    
    public KostenjournalItem GetItem(int iD)
    {
      return KostenjournalItem.Fetch(Adapter, iD);
    }
    
    /// <summary>
    /// Same lookup by iD as the overload above, with uncommittedSnapshot forwarded.
    /// </summary>
    public KostenjournalItem GetItem(int iD, bool uncommittedSnapshot)
    {
      return KostenjournalItem.Fetch(Adapter, iD, uncommittedSnapshot);
    }
    
    /// <summary>
    /// Returns the item type's Delete result for that iD.
    /// </summary>
    public Boolean Delete(int iD)
    {
      return KostenjournalItem.Delete(Adapter, iD);
    }
    
    /// <summary>
    /// Lists by mandant; iD is not involved.
    /// </summary>
    public KostenjournalSet GetList(short mandant)
    {
      return KostenjournalSet.Fetch(Adapter, mandant);
    }
    
    public KostenjournalSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return KostenjournalSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
  }
}
