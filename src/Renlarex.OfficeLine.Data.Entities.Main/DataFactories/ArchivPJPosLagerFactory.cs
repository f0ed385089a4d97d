/*
 * Exposes create, fetch, delete and list calls for ArchivPJPosLagerItem and ArchivPJPosLagerSet.
 * Each call is forwarded to the matching static method with the Adapter from the EntityFactory
 * base put in front of the arguments. An item key has six parts: aenderungsNr, belPosID,
 * belPosStID, platzID, erfassungstyp and mandant. Lists are fetched per mandant.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class ArchivPJPosLagerFactory : EntityFactory<ArchivPJPosLagerItem, ArchivPJPosLagerSet>
    {
        /// <summary>
        /// The base class keeps the adapter, and each method reads it as Adapter.
        /// </summary>
        public ArchivPJPosLagerFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// Five of the six key parts are int and passed by position, so swapping belPosStID and
        /// platzID compiles but names a different key.
        /// </summary>
        public ArchivPJPosLagerItem Create(int aenderungsNr, int belPosID, int belPosStID, int platzID, int erfassungstyp, short mandant)
        {
            return ArchivPJPosLagerItem.Create(Adapter, aenderungsNr, belPosID, belPosStID, platzID, erfassungstyp, mandant);
        }

        /// <summary>
        /// Passes false for uncommittedSnapshot; the seven-argument overload below takes it from
        /// the caller.
        /// </summary>
        public ArchivPJPosLagerItem GetItem(int aenderungsNr, int belPosID, int belPosStID, int platzID, int erfassungstyp, short mandant)
        {
            return ArchivPJPosLagerItem.Fetch(Adapter, aenderungsNr, belPosID, belPosStID, platzID, erfassungstyp, mandant, false);
        }

        public ArchivPJPosLagerItem GetItem(int aenderungsNr, int belPosID, int belPosStID, int platzID, int erfassungstyp, short mandant, bool uncommittedSnapshot)
        {
            return ArchivPJPosLagerItem.Fetch(Adapter, aenderungsNr, belPosID, belPosStID, platzID, erfassungstyp, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Uses the same six-part key as Create and GetItem, and returns the result of
        /// ArchivPJPosLagerItem.Delete unchanged.
        /// </summary>
        public bool Delete(int aenderungsNr, int belPosID, int belPosStID, int platzID, int erfassungstyp, short mandant)
        {
            return ArchivPJPosLagerItem.Delete(Adapter, aenderungsNr, belPosID, belPosStID, platzID, erfassungstyp, mandant);
        }

        public ArchivPJPosLagerSet GetList(short mandant)
        {
            return ArchivPJPosLagerSet.Fetch(Adapter, mandant, false);
        }

        /// <summary>
        /// Forwards the caller's uncommittedSnapshot flag to ArchivPJPosLagerSet.Fetch.
        /// </summary>
        public ArchivPJPosLagerSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return ArchivPJPosLagerSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    
    }

}
