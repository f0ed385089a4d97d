/*
 * Gives access to ArchivPJRechnungenItem and ArchivPJRechnungenSet by forwarding each call to
 * their static methods along with the inherited Adapter. An item is named by aenderungsNr, belID,
 * rechnungBelID, erfassungstyp and mandant, so it holds two distinct IDs of the same type next to
 * each other. A list is fetched per mandant.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class ArchivPJRechnungenFactory : EntityFactory<ArchivPJRechnungenItem, ArchivPJRechnungenSet>
    {
        /// <summary>
        /// The base class stores the adapter that each method passes on as Adapter.
        /// </summary>
        public ArchivPJRechnungenFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// belID and rechnungBelID are both int and passed by position; swapping them compiles but
        /// names a different key.
        /// </summary>
        public ArchivPJRechnungenItem Create(int aenderungsNr, int belID, int rechnungBelID, int erfassungstyp, short mandant)
        {
            return ArchivPJRechnungenItem.Create(Adapter, aenderungsNr, belID, rechnungBelID, erfassungstyp, mandant);
        }

        /// <summary>
        /// Fixes uncommittedSnapshot to false; the six-argument overload lets the caller set it.
        /// </summary>
        public ArchivPJRechnungenItem GetItem(int aenderungsNr, int belID, int rechnungBelID, int erfassungstyp, short mandant)
        {
            return ArchivPJRechnungenItem.Fetch(Adapter, aenderungsNr, belID, rechnungBelID, erfassungstyp, mandant, false);
        }

        public ArchivPJRechnungenItem GetItem(int aenderungsNr, int belID, int rechnungBelID, int erfassungstyp, short mandant, bool uncommittedSnapshot)
        {
            return ArchivPJRechnungenItem.Fetch(Adapter, aenderungsNr, belID, rechnungBelID, erfassungstyp, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// The bool returned by ArchivPJRechnungenItem.Delete is passed straight back.
        /// </summary>
        public bool Delete(int aenderungsNr, int belID, int rechnungBelID, int erfassungstyp, short mandant)
        {
            return ArchivPJRechnungenItem.Delete(Adapter, aenderungsNr, belID, rechnungBelID, erfassungstyp, mandant);
        }

        public ArchivPJRechnungenSet GetList(short mandant)
        {
            return ArchivPJRechnungenSet.Fetch(Adapter, mandant, false);
        }

        /// <summary>
        /// Forwards the caller's uncommittedSnapshot, where the one-argument form sends false.
        /// </summary>
        public ArchivPJRechnungenSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return ArchivPJRechnungenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    
    }

}
