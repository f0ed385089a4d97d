/*
 * Passes create, fetch, delete and list calls for ArchivPJBelegeInfoItem and ArchivPJBelegeInfoSet
 * straight to those types' static methods, together with the Adapter held by the EntityFactory
 * base. Unlike the plain Belege entity, an item here has a five-part key in which sortierung sits
 * between belID and erfassungstyp. Lists are fetched per mandant only.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class ArchivPJBelegeInfoFactory : EntityFactory<ArchivPJBelegeInfoItem, ArchivPJBelegeInfoSet>
    {
        /// <summary>
        /// Stores nothing itself; the base constructor keeps the adapter that every call below
        /// passes on.
        /// </summary>
        public ArchivPJBelegeInfoFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        public ArchivPJBelegeInfoItem Create(int aenderungsNr, int belID, int sortierung, int erfassungstyp, short mandant)
        {
            return ArchivPJBelegeInfoItem.Create(Adapter, aenderungsNr, belID, sortierung, erfassungstyp, mandant);
        }

        /// <summary>
        /// The uncommittedSnapshot flag is fixed to false here, and the overload below lets the
        /// caller set it.
        /// </summary>
        public ArchivPJBelegeInfoItem GetItem(int aenderungsNr, int belID, int sortierung, int erfassungstyp, short mandant)
        {
            return ArchivPJBelegeInfoItem.Fetch(Adapter, aenderungsNr, belID, sortierung, erfassungstyp, mandant, false);
        }

        public ArchivPJBelegeInfoItem GetItem(int aenderungsNr, int belID, int sortierung, int erfassungstyp, short mandant, bool uncommittedSnapshot)
        {
            return ArchivPJBelegeInfoItem.Fetch(Adapter, aenderungsNr, belID, sortierung, erfassungstyp, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// All four int key parts are positional and share one type, so mixing up sortierung and
        /// erfassungstyp is not caught by the compiler.
        /// </summary>
        public bool Delete(int aenderungsNr, int belID, int sortierung, int erfassungstyp, short mandant)
        {
            return ArchivPJBelegeInfoItem.Delete(Adapter, aenderungsNr, belID, sortierung, erfassungstyp, mandant);
        }

        public ArchivPJBelegeInfoSet GetList(short mandant)
        {
            return ArchivPJBelegeInfoSet.Fetch(Adapter, mandant, false);
        }

        /// <summary>
        /// Forwards the caller's uncommittedSnapshot flag, where GetList(mandant) sends false.
        /// </summary>
        public ArchivPJBelegeInfoSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return ArchivPJBelegeInfoSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    
    }

}
