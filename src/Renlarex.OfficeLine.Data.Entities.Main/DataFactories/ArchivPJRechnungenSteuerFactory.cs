/*
 * Lets callers create, fetch, delete and list ArchivPJRechnungenSteuerItem and
 * ArchivPJRechnungenSteuerSet through the EntityFactory adapter. Every method forwards its
 * arguments in order to the matching static method, with the inherited Adapter put first. The item
 * key extends the Rechnungen key (aenderungsNr, belID, rechnungBelID, erfassungstyp, mandant) with
 * a trailing short steuercode. Lists are fetched per mandant.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class ArchivPJRechnungenSteuerFactory : EntityFactory<ArchivPJRechnungenSteuerItem, ArchivPJRechnungenSteuerSet>
    {
        /// <summary>
        /// The adapter is stored by the base and read as Adapter below.
        /// </summary>
        public ArchivPJRechnungenSteuerFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// mandant and steuercode are both short and come last, in that order; swapping them
        /// compiles but names another key.
        /// </summary>
        public ArchivPJRechnungenSteuerItem Create(int aenderungsNr, int belID, int rechnungBelID, int erfassungstyp, short mandant, short steuercode)
        {
            return ArchivPJRechnungenSteuerItem.Create(Adapter, aenderungsNr, belID, rechnungBelID, erfassungstyp, mandant, steuercode);
        }

        /// <summary>
        /// Passes false for uncommittedSnapshot; callers that need to choose it use the
        /// seven-argument overload.
        /// </summary>
        public ArchivPJRechnungenSteuerItem GetItem(int aenderungsNr, int belID, int rechnungBelID, int erfassungstyp, short mandant, short steuercode)
        {
            return ArchivPJRechnungenSteuerItem.Fetch(Adapter, aenderungsNr, belID, rechnungBelID, erfassungstyp, mandant, steuercode, false);
        }

        public ArchivPJRechnungenSteuerItem GetItem(int aenderungsNr, int belID, int rechnungBelID, int erfassungstyp, short mandant, short steuercode, bool uncommittedSnapshot)
        {
            return ArchivPJRechnungenSteuerItem.Fetch(Adapter, aenderungsNr, belID, rechnungBelID, erfassungstyp, mandant, steuercode, uncommittedSnapshot);
        }

        /// <summary>
        /// Takes the same six-part key as Create and GetItem and returns
        /// ArchivPJRechnungenSteuerItem.Delete's result unchanged.
        /// </summary>
        public bool Delete(int aenderungsNr, int belID, int rechnungBelID, int erfassungstyp, short mandant, short steuercode)
        {
            return ArchivPJRechnungenSteuerItem.Delete(Adapter, aenderungsNr, belID, rechnungBelID, erfassungstyp, mandant, steuercode);
        }

        public ArchivPJRechnungenSteuerSet GetList(short mandant)
        {
            return ArchivPJRechnungenSteuerSet.Fetch(Adapter, mandant, false);
        }

        /// <summary>
        /// Hands the caller's uncommittedSnapshot to ArchivPJRechnungenSteuerSet.Fetch.
        /// </summary>
        public ArchivPJRechnungenSteuerSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return ArchivPJRechnungenSteuerSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    
    }

}
