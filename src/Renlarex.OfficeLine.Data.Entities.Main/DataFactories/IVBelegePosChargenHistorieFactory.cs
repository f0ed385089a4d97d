/*
 * Gives access to IVBelegePosChargenHistorieItem records, each identified by six values:
 * zaehllisteID, position, mandant, charge, bestandsID and iVBestandsID. Create, GetItem and Delete
 * pass these, in that order and after this.Adapter, to the matching static member of
 * IVBelegePosChargenHistorieItem. GetList goes to IVBelegePosChargenHistorieSet with mandant only.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class IVBelegePosChargenHistorieFactory : EntityFactory<IVBelegePosChargenHistorieItem, IVBelegePosChargenHistorieSet> 
  {
    public IVBelegePosChargenHistorieFactory(IEntityAdapter adapter) 
      : base(adapter)
    {
    }

    
    /// <summary>
    /// Four of the key values are int (zaehllisteID, position, bestandsID and iVBestandsID), so
    /// swapping any two of them still compiles. For example, passing bestandsID where position
    /// belongs builds a different key.
    /// </summary>
    public IVBelegePosChargenHistorieItem Create(int zaehllisteID, int position, short mandant, string charge, int bestandsID, int iVBestandsID) 
    {
      return IVBelegePosChargenHistorieItem.Create(this.Adapter, zaehllisteID, position, mandant, charge, bestandsID, iVBestandsID);
    }

    public IVBelegePosChargenHistorieItem GetItem(int zaehllisteID, int position, short mandant, string charge, int bestandsID, int iVBestandsID)
    {
      return IVBelegePosChargenHistorieItem.Fetch(this.Adapter, zaehllisteID, position, mandant, charge, bestandsID, iVBestandsID, false);
    }

    public IVBelegePosChargenHistorieItem GetItem(int zaehllisteID, int position, short mandant, string charge, int bestandsID, int iVBestandsID, bool uncommittedSnapshot)
    {
      return IVBelegePosChargenHistorieItem.Fetch(this.Adapter, zaehllisteID, position, mandant, charge, bestandsID, iVBestandsID, uncommittedSnapshot);
    }

    public bool Delete(int zaehllisteID, int position, short mandant, string charge, int bestandsID, int iVBestandsID)
    {
      return IVBelegePosChargenHistorieItem.Delete(this.Adapter, zaehllisteID, position, mandant, charge, bestandsID, iVBestandsID);
    }
        
    public IVBelegePosChargenHistorieSet GetList(short mandant)
    {
      return IVBelegePosChargenHistorieSet.Fetch(this.Adapter, mandant, false);
    }

    /// <summary>
    /// uncommittedSnapshot is forwarded as given; GetList(mandant) is this same call with false.
    /// </summary>
    public IVBelegePosChargenHistorieSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return IVBelegePosChargenHistorieSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }


  }
}
