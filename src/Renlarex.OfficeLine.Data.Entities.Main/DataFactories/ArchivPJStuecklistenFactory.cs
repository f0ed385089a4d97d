/*
 * Wraps the static Create, Fetch and Delete of ArchivPJStuecklistenItem and the static Fetch of
 * ArchivPJStuecklistenSet, passing the inherited Adapter with every call. An item is named by
 * aenderungsNr, belPosStID, erfassungstyp and mandant; here belPosStID stands where belID or
 * belPosID stand in the sibling factories. Lists are fetched per mandant.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class ArchivPJStuecklistenFactory : EntityFactory<ArchivPJStuecklistenItem, ArchivPJStuecklistenSet>
    {
        /// <summary>
        /// The adapter goes to the base class and is read back as Adapter.
        /// </summary>
        public ArchivPJStuecklistenFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// The three int key parts are positional, so their order must match
        /// ArchivPJStuecklistenItem.Create.
        /// </summary>
        public ArchivPJStuecklistenItem Create(int aenderungsNr, int belPosStID, int erfassungstyp, short mandant)
        {
            return ArchivPJStuecklistenItem.Create(Adapter, aenderungsNr, belPosStID, erfassungstyp, mandant);
        }

        /// <summary>
        /// Sends false as uncommittedSnapshot; the five-argument overload takes it from the caller.
        /// </summary>
        public ArchivPJStuecklistenItem GetItem(int aenderungsNr, int belPosStID, int erfassungstyp, short mandant)
        {
            return ArchivPJStuecklistenItem.Fetch(Adapter, aenderungsNr, belPosStID, erfassungstyp, mandant, false);
        }

        public ArchivPJStuecklistenItem GetItem(int aenderungsNr, int belPosStID, int erfassungstyp, short mandant, bool uncommittedSnapshot)
        {
            return ArchivPJStuecklistenItem.Fetch(Adapter, aenderungsNr, belPosStID, erfassungstyp, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Returns ArchivPJStuecklistenItem.Delete's result for the same four-part key.
        /// </summary>
        public bool Delete(int aenderungsNr, int belPosStID, int erfassungstyp, short mandant)
        {
            return ArchivPJStuecklistenItem.Delete(Adapter, aenderungsNr, belPosStID, erfassungstyp, mandant);
        }

        public ArchivPJStuecklistenSet GetList(short mandant)
        {
            return ArchivPJStuecklistenSet.Fetch(Adapter, mandant, false);
        }

        /// <summary>
        /// Passes the caller's uncommittedSnapshot on to ArchivPJStuecklistenSet.Fetch.
        /// </summary>
        public ArchivPJStuecklistenSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return ArchivPJStuecklistenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    
    }

}
