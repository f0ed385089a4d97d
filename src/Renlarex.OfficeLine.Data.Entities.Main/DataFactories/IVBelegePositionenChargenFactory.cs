/*
 * Creates, reads, deletes and lists IVBelegePositionenChargenItem records through static members
 * of IVBelegePositionenChargenItem and IVBelegePositionenChargenSet, with this.Adapter as the
 * first argument. A single record is keyed by zaehllisteID, position, mandant, charge, bestandsID
 * and iVBestandsID. Lists can be fetched by mandant, or by mandant, zaehllisteID and position.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class IVBelegePositionenChargenFactory : EntityFactory<IVBelegePositionenChargenItem, IVBelegePositionenChargenSet> 
  {
    public IVBelegePositionenChargenFactory(IEntityAdapter adapter) 
      : base(adapter)
    {
    }

    
    /// <summary>
    /// The four int key values can be swapped without a compile error. Callers must keep the order
    /// zaehllisteID, position, mandant, charge, bestandsID, iVBestandsID.
    /// </summary>
    public IVBelegePositionenChargenItem Create(int zaehllisteID, int position, short mandant, string charge, int bestandsID, int iVBestandsID) 
    {
      return IVBelegePositionenChargenItem.Create(this.Adapter, zaehllisteID, position, mandant, charge, bestandsID, iVBestandsID);
    }

    public IVBelegePositionenChargenItem GetItem(int zaehllisteID, int position, short mandant, string charge, int bestandsID, int iVBestandsID)
    {
      return IVBelegePositionenChargenItem.Fetch(this.Adapter, zaehllisteID, position, mandant, charge, bestandsID, iVBestandsID, false);
    }

    public IVBelegePositionenChargenItem GetItem(int zaehllisteID, int position, short mandant, string charge, int bestandsID, int iVBestandsID, bool uncommittedSnapshot)
    {
      return IVBelegePositionenChargenItem.Fetch(this.Adapter, zaehllisteID, position, mandant, charge, bestandsID, iVBestandsID, uncommittedSnapshot);
    }

    public bool Delete(int zaehllisteID, int position, short mandant, string charge, int bestandsID, int iVBestandsID)
    {
      return IVBelegePositionenChargenItem.Delete(this.Adapter, zaehllisteID, position, mandant, charge, bestandsID, iVBestandsID);
    }
        
    public IVBelegePositionenChargenSet GetList(short mandant)
    {
      return IVBelegePositionenChargenSet.Fetch(this.Adapter, mandant, false);
    }

    public IVBelegePositionenChargenSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return IVBelegePositionenChargenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }

    /// <summary>
    /// The argument order here starts with mandant, unlike Create, GetItem and Delete, where
    /// zaehllisteID comes first. No overload of this filter supplies a default for
    /// uncommittedSnapshot.
    /// </summary>
    public IVBelegePositionenChargenSet GetList(short mandant, int zaehllisteID, int position, bool uncommittedSnapshot)
    {
      return IVBelegePositionenChargenSet.Fetch(this.Adapter, mandant, zaehllisteID, position, uncommittedSnapshot);
    }


  }
}
