/*
 * Wraps IVBelegePosZugangKnHistorieItem and IVBelegePosZugangKnHistorieSet behind instance
 * methods. Each method is a one-line forward of its arguments plus the base-class Adapter to the
 * matching static Create, Fetch or Delete. Items are addressed by a five-part key in the fixed
 * order zaehllisteID, position, bestandsID, iVBestandsID, mandant.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class IVBelegePosZugangKnHistorieFactory : EntityFactory<IVBelegePosZugangKnHistorieItem, IVBelegePosZugangKnHistorieSet>
  {
    public IVBelegePosZugangKnHistorieFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }
    
    /// <summary>
    /// bestandsID and iVBestandsID are both int, so swapping them still compiles but addresses a
    /// different key.
    /// </summary>
    public IVBelegePosZugangKnHistorieItem Create(int zaehllisteID, int position, int bestandsID, int iVBestandsID, short mandant)
    {
      return IVBelegePosZugangKnHistorieItem.Create(Adapter, zaehllisteID, position, bestandsID, iVBestandsID, mandant);
    }
    
    /// <summary>
    /// This overload calls the Fetch overload that has no snapshot flag, which leaves that choice
    /// to the item type.
    /// </summary>
    public IVBelegePosZugangKnHistorieItem GetItem(int zaehllisteID, int position, int bestandsID, int iVBestandsID, short mandant)
    {
      return IVBelegePosZugangKnHistorieItem.Fetch(Adapter, zaehllisteID, position, bestandsID, iVBestandsID, mandant);
    }
    
    public IVBelegePosZugangKnHistorieItem GetItem(int zaehllisteID, int position, int bestandsID, int iVBestandsID, short mandant, bool uncommittedSnapshot)
    {
      return IVBelegePosZugangKnHistorieItem.Fetch(Adapter, zaehllisteID, position, bestandsID, iVBestandsID, mandant, uncommittedSnapshot);
    }
    
    /// <summary>
    /// Returns the Boolean reported by the item type's static Delete, unchanged.
    /// </summary>
    public Boolean Delete(int zaehllisteID, int position, int bestandsID, int iVBestandsID, short mandant)
    {
      return IVBelegePosZugangKnHistorieItem.Delete(Adapter, zaehllisteID, position, bestandsID, iVBestandsID, mandant);
    }
    
    /// <summary>
    /// Filters by mandant only; the snapshot variant follows.
    /// </summary>
    public IVBelegePosZugangKnHistorieSet GetList(short mandant)
    {
      return IVBelegePosZugangKnHistorieSet.Fetch(Adapter, mandant);
    }
    
    public IVBelegePosZugangKnHistorieSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return IVBelegePosZugangKnHistorieSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }
  }
}
