/*
 * Wraps the static OpNebensatzItem and OpNebensatzSet members in one object built on an
 * IEntityAdapter. Each method forwards its arguments unchanged, with the base class's Adapter put
 * first, and the factory keeps no state of its own between calls.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class OpNebensatzFactory : EntityFactory<OpNebensatzItem, OpNebensatzSet>
  {
    public OpNebensatzFactory(IEntityAdapter adapter) : base(adapter) { }

    /// <summary>
    /// Takes no key value at all, while GetItem and Delete name a record by iD alone, without a
    /// mandant.
    /// </summary>
    public OpNebensatzItem Create()
    {
      return OpNebensatzItem.Create(Adapter);
    }

    public OpNebensatzItem GetItem(int iD)
    {
      return OpNebensatzItem.Fetch(Adapter, iD);
    }

    public OpNebensatzItem GetItem(int iD, bool uncommittedSnapshot)
    {
      return OpNebensatzItem.Fetch(Adapter, iD, uncommittedSnapshot);
    }

    public bool Delete(int iD)
    {
      return OpNebensatzItem.Delete(Adapter, iD);
    }

    public OpNebensatzSet GetList(short mandant)
    {
      return OpNebensatzSet.Fetch(Adapter, mandant);
    }

    public OpNebensatzSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return OpNebensatzSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }

    /// <summary>
    /// This is the only filter here beyond mandant. ktoKo and opNr are passed through as given, so
    /// any handling of null or empty strings is up to OpNebensatzSet.Fetch.
    /// </summary>
    public OpNebensatzSet GetList(string ktoKo, string opNr, short mandant, bool uncommittedSnapshot)
    {
      return OpNebensatzSet.Fetch(Adapter, ktoKo, opNr, mandant, uncommittedSnapshot);
    }
    
  } // OpNebensatzFactory
} // OpNebensatzFactory.cs
