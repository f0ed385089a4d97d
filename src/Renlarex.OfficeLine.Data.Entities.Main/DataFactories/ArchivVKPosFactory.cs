/*
 * Gives create, fetch, delete and list access to ArchivVKPosItem and ArchivVKPosSet by forwarding
 * each call, with the inherited Adapter, to their static methods. An item is named by
 * aenderungsNr, belPosID and mandant, with no erfassungstyp part. Lists are fetched per mandant.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class ArchivVKPosFactory : EntityFactory<ArchivVKPosItem, ArchivVKPosSet>
    {
        /// <summary>
        /// The adapter goes to the base class and is read back as Adapter.
        /// </summary>
        public ArchivVKPosFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// The two int key parts are positional: aenderungsNr comes first, then belPosID.
        /// </summary>
        public ArchivVKPosItem Create(int aenderungsNr, int belPosID, short mandant)
        {
            return ArchivVKPosItem.Create(Adapter, aenderungsNr, belPosID, mandant);
        }

        /// <summary>
        /// Same as the next overload with uncommittedSnapshot set to false.
        /// </summary>
        public ArchivVKPosItem GetItem(int aenderungsNr, int belPosID, short mandant)
        {
            return ArchivVKPosItem.Fetch(Adapter, aenderungsNr, belPosID, mandant, false);
        }

        public ArchivVKPosItem GetItem(int aenderungsNr, int belPosID, short mandant, bool uncommittedSnapshot)
        {
            return ArchivVKPosItem.Fetch(Adapter, aenderungsNr, belPosID, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Returns the bool from ArchivVKPosItem.Delete for the three-part key.
        /// </summary>
        public bool Delete(int aenderungsNr, int belPosID, short mandant)
        {
            return ArchivVKPosItem.Delete(Adapter, aenderungsNr, belPosID, mandant);
        }

        public ArchivVKPosSet GetList(short mandant)
        {
            return ArchivVKPosSet.Fetch(Adapter, mandant, false);
        }

        /// <summary>
        /// Forwards the caller's uncommittedSnapshot, where the one-argument form sends false.
        /// </summary>
        public ArchivVKPosSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return ArchivVKPosSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    
    }

}
