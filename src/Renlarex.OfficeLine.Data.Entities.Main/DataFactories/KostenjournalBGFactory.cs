/*
 * Forwards create, fetch, delete and list calls for KostenjournalBGItem records to static members
 * of the item and set types, adding the base-class Adapter. Items are addressed by a single int
 * iD, while lists are selected by mandant.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class KostenjournalBGFactory : EntityFactory<KostenjournalBGItem, KostenjournalBGSet>
  {
    public KostenjournalBGFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }
    
    /// <summary>
    /// No key values are passed in, so any key of the new item is set by the item type's Create,
    /// not by the caller.
    /// </summary>
    public KostenjournalBGItem Create()
    {
      return KostenjournalBGItem.Create(Adapter);
    }
    
    /// <summary>
    /// The lookup uses iD alone, with no mandant.
    /// </summary>
    public KostenjournalBGItem GetItem(int iD)
    {
      return KostenjournalBGItem.Fetch(Adapter, iD);
    }
    
    public KostenjournalBGItem GetItem(int iD, bool uncommittedSnapshot)
    {
      return KostenjournalBGItem.Fetch(Adapter, iD, uncommittedSnapshot);
    }
    
    /// <summary>
    /// Deletes by iD and returns the item type's Boolean.
    /// </summary>
    public Boolean Delete(int iD)
    {
      return KostenjournalBGItem.Delete(Adapter, iD);
    }
    
    /// <summary>
    /// Lists by mandant, even though single items are looked up without it.
    /// </summary>
    public KostenjournalBGSet GetList(short mandant)
    {
      return KostenjournalBGSet.Fetch(Adapter, mandant);
    }
    
    public KostenjournalBGSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return KostenjournalBGSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
  }
}
