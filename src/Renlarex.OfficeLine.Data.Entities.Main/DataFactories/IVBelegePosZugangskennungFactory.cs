/*
 * Forwards create, fetch, delete and list calls for IVBelegePosZugangskennungItem records to
 * static methods on the item and set types, adding the base-class Adapter to each call. Items use
 * the key zaehllisteID, position, bestandsID, iVBestandsID, mandant. A third list method narrows a
 * mandant's rows to one zaehllisteID and position.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  public class IVBelegePosZugangskennungFactory : EntityFactory<IVBelegePosZugangskennungItem, IVBelegePosZugangskennungSet>
  {
    public IVBelegePosZugangskennungFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }
    
    /// <summary>
    /// The key order is fixed. bestandsID and iVBestandsID are both int, so the compiler does not
    /// catch a mix-up.
    /// </summary>
    public IVBelegePosZugangskennungItem Create(int zaehllisteID, int position, int bestandsID, int iVBestandsID, short mandant)
    {
      return IVBelegePosZugangskennungItem.Create(Adapter, zaehllisteID, position, bestandsID, iVBestandsID, mandant);
    }
    
    public IVBelegePosZugangskennungItem GetItem(int zaehllisteID, int position, int bestandsID, int iVBestandsID, short mandant)
    {
      return IVBelegePosZugangskennungItem.Fetch(Adapter, zaehllisteID, position, bestandsID, iVBestandsID, mandant);
    }
    
    /// <summary>
    /// Same lookup as the overload above, but with the caller's uncommittedSnapshot passed through
    /// explicitly.
    /// </summary>
    public IVBelegePosZugangskennungItem GetItem(int zaehllisteID, int position, int bestandsID, int iVBestandsID, short mandant, bool uncommittedSnapshot)
    {
      return IVBelegePosZugangskennungItem.Fetch(Adapter, zaehllisteID, position, bestandsID, iVBestandsID, mandant, uncommittedSnapshot);
    }
    
    public Boolean Delete(int zaehllisteID, int position, int bestandsID, int iVBestandsID, short mandant)
    {
      return IVBelegePosZugangskennungItem.Delete(Adapter, zaehllisteID, position, bestandsID, iVBestandsID, mandant);
    }

    public IVBelegePosZugangskennungSet GetList(short mandant)
    {
      return IVBelegePosZugangskennungSet.Fetch(Adapter, mandant);
    }
    
    public IVBelegePosZugangskennungSet GetList(short mandant, bool uncommittedSnapshot)
    {
      return IVBelegePosZugangskennungSet.Fetch(Adapter, mandant, uncommittedSnapshot);
    }

    /// <summary>
    /// Narrows the list to one zaehllisteID and position, the first two item key parts. Here
    /// mandant comes first, while in the item methods it comes last. This filter has no overload
    /// without uncommittedSnapshot.
    /// </summary>
    public IVBelegePosZugangskennungSet GetList(short mandant, int zaehllisteID, int position, bool uncommittedSnapshot)
    {
      return IVBelegePosZugangskennungSet.Fetch(Adapter, mandant, zaehllisteID, position, uncommittedSnapshot);
    }
  }
}
