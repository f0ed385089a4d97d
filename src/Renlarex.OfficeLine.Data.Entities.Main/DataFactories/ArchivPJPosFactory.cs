/*
 * Wraps the static Create, Fetch and Delete of ArchivPJPosItem and the static Fetch of
 * ArchivPJPosSet, adding the inherited Adapter to each call. An item is named by aenderungsNr,
 * belPosID, erfassungstyp and mandant, and a list is fetched per mandant. Each read comes in two
 * overloads, one of which fixes uncommittedSnapshot to false.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class ArchivPJPosFactory : EntityFactory<ArchivPJPosItem, ArchivPJPosSet>
    {
        public ArchivPJPosFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// The three int key parts have the same type and are passed by position, so their order
        /// must match the one ArchivPJPosItem expects.
        /// </summary>
        public ArchivPJPosItem Create(int aenderungsNr, int belPosID, int erfassungstyp, short mandant)
        {
            return ArchivPJPosItem.Create(Adapter, aenderungsNr, belPosID, erfassungstyp, mandant);
        }

        /// <summary>
        /// Same as the next overload with uncommittedSnapshot set to false.
        /// </summary>
        public ArchivPJPosItem GetItem(int aenderungsNr, int belPosID, int erfassungstyp, short mandant)
        {
            return ArchivPJPosItem.Fetch(Adapter, aenderungsNr, belPosID, erfassungstyp, mandant, false);
        }

        public ArchivPJPosItem GetItem(int aenderungsNr, int belPosID, int erfassungstyp, short mandant, bool uncommittedSnapshot)
        {
            return ArchivPJPosItem.Fetch(Adapter, aenderungsNr, belPosID, erfassungstyp, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Returns the bool from ArchivPJPosItem.Delete unchanged.
        /// </summary>
        public bool Delete(int aenderungsNr, int belPosID, int erfassungstyp, short mandant)
        {
            return ArchivPJPosItem.Delete(Adapter, aenderungsNr, belPosID, erfassungstyp, mandant);
        }

        public ArchivPJPosSet GetList(short mandant)
        {
            return ArchivPJPosSet.Fetch(Adapter, mandant, false);
        }

        /// <summary>
        /// The caller picks the uncommittedSnapshot flag here, where the one-argument form always
        /// sends false.
        /// </summary>
        public ArchivPJPosSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return ArchivPJPosSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    
    }

}
