/*
 * Creates, fetches and deletes PackmittelItem records keyed by iD and mandant, and fetches
 * PackmittelSet lists for a mandant. Every method forwards its arguments unchanged, with Adapter
 * first, to a static member of the item or set type.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class PackmittelFactory : EntityFactory<PackmittelItem, PackmittelSet>
  {
    public PackmittelFactory(IEntityAdapter adapter) : base(adapter) { }

    public PackmittelItem Create(int iD, short mandant)
    {
      return PackmittelItem.Create(Adapter, iD, mandant);
    }

    public PackmittelItem GetItem(int iD, short mandant)
    {
      return PackmittelItem.Fetch(Adapter, iD, mandant);
    }

    public PackmittelItem GetItem(int iD, short mandant, bool uncommittedSnapshot)
    {
      return PackmittelItem.Fetch(Adapter, iD, mandant, uncommittedSnapshot);
    }

    /// <summary>
    /// Returns whatever bool PackmittelItem.Delete gives for the same iD and mandant, and the
    /// factory adds nothing to it.
    /// </summary>
    public bool Delete(int iD, short mandant)
    {
      return PackmittelItem.Delete(Adapter, iD, mandant);
    }

    public PackmittelSet GetList(short mandant)
    {
      return PackmittelSet.Fetch(Adapter, mandant);
    }

    public PackmittelSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return PackmittelSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
    
  } // PackmittelFactory
} // PackmittelFactory.cs
