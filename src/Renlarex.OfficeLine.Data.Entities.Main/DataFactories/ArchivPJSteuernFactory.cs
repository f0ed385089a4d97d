/*
 * Forwards create, fetch, delete and list calls for ArchivPJSteuernItem and ArchivPJSteuernSet to
 * those types' static methods, adding the Adapter from the EntityFactory base. An item is named by
 * aenderungsNr, belID, erfassungstyp, mandant and a trailing short steuercode. Lists are fetched
 * per mandant.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class ArchivPJSteuernFactory : EntityFactory<ArchivPJSteuernItem, ArchivPJSteuernSet>
    {
        /// <summary>
        /// The base constructor keeps the adapter, which each method reads as Adapter.
        /// </summary>
        public ArchivPJSteuernFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// mandant and steuercode are adjacent short parameters, so their order must be kept; a
        /// swap compiles without error.
        /// </summary>
        public ArchivPJSteuernItem Create(int aenderungsNr, int belID, int erfassungstyp, short mandant, short steuercode)
        {
            return ArchivPJSteuernItem.Create(Adapter, aenderungsNr, belID, erfassungstyp, mandant, steuercode);
        }

        /// <summary>
        /// Same as the next overload with uncommittedSnapshot set to false.
        /// </summary>
        public ArchivPJSteuernItem GetItem(int aenderungsNr, int belID, int erfassungstyp, short mandant, short steuercode)
        {
            return ArchivPJSteuernItem.Fetch(Adapter, aenderungsNr, belID, erfassungstyp, mandant, steuercode, false);
        }

        public ArchivPJSteuernItem GetItem(int aenderungsNr, int belID, int erfassungstyp, short mandant, short steuercode, bool uncommittedSnapshot)
        {
            return ArchivPJSteuernItem.Fetch(Adapter, aenderungsNr, belID, erfassungstyp, mandant, steuercode, uncommittedSnapshot);
        }

        /// <summary>
        /// Returns the bool from ArchivPJSteuernItem.Delete for the five-part key.
        /// </summary>
        public bool Delete(int aenderungsNr, int belID, int erfassungstyp, short mandant, short steuercode)
        {
            return ArchivPJSteuernItem.Delete(Adapter, aenderungsNr, belID, erfassungstyp, mandant, steuercode);
        }

        public ArchivPJSteuernSet GetList(short mandant)
        {
            return ArchivPJSteuernSet.Fetch(Adapter, mandant, false);
        }

        /// <summary>
        /// Forwards the caller's uncommittedSnapshot flag, where GetList(mandant) sends false.
        /// </summary>
        public ArchivPJSteuernSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return ArchivPJSteuernSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    
    }

}
