/*
 * Lets callers work with ArchivPJPosChargenItem and ArchivPJPosChargenSet through the
 * EntityFactory adapter, without calling those types' static methods themselves. Every method
 * forwards its arguments unchanged, in the same order, and adds the inherited Adapter. An item key
 * has eight parts: aenderungsNr, belPosID, belPosStID, platzID, the string charge, erfassungstyp,
 * mandant and bestandsID. Lists are fetched per mandant.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class ArchivPJPosChargenFactory : EntityFactory<ArchivPJPosChargenItem, ArchivPJPosChargenSet>
    {
        /// <summary>
        /// The adapter is handed to the base class and read back as Adapter in each method.
        /// </summary>
        public ArchivPJPosChargenFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// bestandsID comes after mandant, not beside the other int IDs, so calls must follow this
        /// exact order.
        /// </summary>
        public ArchivPJPosChargenItem Create(int aenderungsNr, int belPosID, int belPosStID, int platzID, string charge, int erfassungstyp, short mandant, int bestandsID)
        {
            return ArchivPJPosChargenItem.Create(Adapter, aenderungsNr, belPosID, belPosStID, platzID, charge, erfassungstyp, mandant, bestandsID);
        }

        /// <summary>
        /// Sends false as the uncommittedSnapshot flag, which the nine-argument overload lets the
        /// caller choose.
        /// </summary>
        public ArchivPJPosChargenItem GetItem(int aenderungsNr, int belPosID, int belPosStID, int platzID, string charge, int erfassungstyp, short mandant, int bestandsID)
        {
            return ArchivPJPosChargenItem.Fetch(Adapter, aenderungsNr, belPosID, belPosStID, platzID, charge, erfassungstyp, mandant, bestandsID, false);
        }

        public ArchivPJPosChargenItem GetItem(int aenderungsNr, int belPosID, int belPosStID, int platzID, string charge, int erfassungstyp, short mandant, int bestandsID, bool uncommittedSnapshot)
        {
            return ArchivPJPosChargenItem.Fetch(Adapter, aenderungsNr, belPosID, belPosStID, platzID, charge, erfassungstyp, mandant, bestandsID, uncommittedSnapshot);
        }

        /// <summary>
        /// Uses the same eight-part key as Create and GetItem, and returns whatever
        /// ArchivPJPosChargenItem.Delete reports.
        /// </summary>
        public bool Delete(int aenderungsNr, int belPosID, int belPosStID, int platzID, string charge, int erfassungstyp, short mandant, int bestandsID)
        {
            return ArchivPJPosChargenItem.Delete(Adapter, aenderungsNr, belPosID, belPosStID, platzID, charge, erfassungstyp, mandant, bestandsID);
        }

        public ArchivPJPosChargenSet GetList(short mandant)
        {
            return ArchivPJPosChargenSet.Fetch(Adapter, mandant, false);
        }

        /// <summary>
        /// Passes the caller's uncommittedSnapshot on to ArchivPJPosChargenSet.Fetch.
        /// </summary>
        public ArchivPJPosChargenSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return ArchivPJPosChargenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    
    }

}
