/*
 * Forwards create, fetch, delete and list requests for ArchivPJPosSerienNrItem and
 * ArchivPJPosSerienNrSet to those types' static methods, adding the inherited Adapter. An item is
 * named by aenderungsNr, belPosID, belPosStID, platzID, the string seriennummer, erfassungstyp and
 * mandant. The key has the same shape as the Chargen entity's, except that seriennummer stands
 * where charge does there and there is no trailing bestandsID. Lists are fetched per mandant.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class ArchivPJPosSerienNrFactory : EntityFactory<ArchivPJPosSerienNrItem, ArchivPJPosSerienNrSet>
    {
        /// <summary>
        /// The adapter is kept by the EntityFactory base and read back as Adapter in each method.
        /// </summary>
        public ArchivPJPosSerienNrFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// The string seriennummer sits between platzID and erfassungstyp, and every int key part
        /// must keep this position.
        /// </summary>
        public ArchivPJPosSerienNrItem Create(int aenderungsNr, int belPosID, int belPosStID, int platzID, string seriennummer, int erfassungstyp, short mandant)
        {
            return ArchivPJPosSerienNrItem.Create(Adapter, aenderungsNr, belPosID, belPosStID, platzID, seriennummer, erfassungstyp, mandant);
        }

        /// <summary>
        /// Sends false as uncommittedSnapshot; callers that need to control it use the
        /// eight-argument overload.
        /// </summary>
        public ArchivPJPosSerienNrItem GetItem(int aenderungsNr, int belPosID, int belPosStID, int platzID, string seriennummer, int erfassungstyp, short mandant)
        {
            return ArchivPJPosSerienNrItem.Fetch(Adapter, aenderungsNr, belPosID, belPosStID, platzID, seriennummer, erfassungstyp, mandant, false);
        }

        public ArchivPJPosSerienNrItem GetItem(int aenderungsNr, int belPosID, int belPosStID, int platzID, string seriennummer, int erfassungstyp, short mandant, bool uncommittedSnapshot)
        {
            return ArchivPJPosSerienNrItem.Fetch(Adapter, aenderungsNr, belPosID, belPosStID, platzID, seriennummer, erfassungstyp, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Returns the bool from ArchivPJPosSerienNrItem.Delete for the same seven-part key.
        /// </summary>
        public bool Delete(int aenderungsNr, int belPosID, int belPosStID, int platzID, string seriennummer, int erfassungstyp, short mandant)
        {
            return ArchivPJPosSerienNrItem.Delete(Adapter, aenderungsNr, belPosID, belPosStID, platzID, seriennummer, erfassungstyp, mandant);
        }

        public ArchivPJPosSerienNrSet GetList(short mandant)
        {
            return ArchivPJPosSerienNrSet.Fetch(Adapter, mandant, false);
        }

        /// <summary>
        /// Passes the caller's uncommittedSnapshot on, where GetList(mandant) sends false.
        /// </summary>
        public ArchivPJPosSerienNrSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return ArchivPJPosSerienNrSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    
    }

}
