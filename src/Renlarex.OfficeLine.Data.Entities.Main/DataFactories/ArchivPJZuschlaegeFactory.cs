/*
 * Exposes create, fetch, delete and list operations for ArchivPJZuschlaegeItem and
 * ArchivPJZuschlaegeSet by forwarding each call, with the inherited Adapter, to those types'
 * static methods. An item key has seven parts: aenderungsNr, belID, zuschlagID, vorPosID,
 * steuerperiode, erfassungstyp and mandant. Six of these are int, which makes argument order the
 * main hazard when calling these methods. Lists are fetched per mandant.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class ArchivPJZuschlaegeFactory : EntityFactory<ArchivPJZuschlaegeItem, ArchivPJZuschlaegeSet>
    {
        /// <summary>
        /// The EntityFactory base keeps the adapter that every method passes on as Adapter.
        /// </summary>
        public ArchivPJZuschlaegeFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// The six int key parts are passed purely by position; any reordering, for example of
        /// zuschlagID and vorPosID, compiles and names a different key.
        /// </summary>
        public ArchivPJZuschlaegeItem Create(int aenderungsNr, int belID, int zuschlagID, int vorPosID, int steuerperiode, int erfassungstyp, short mandant)
        {
            return ArchivPJZuschlaegeItem.Create(Adapter, aenderungsNr, belID, zuschlagID, vorPosID, steuerperiode, erfassungstyp, mandant);
        }

        /// <summary>
        /// Passes false for uncommittedSnapshot; the eight-argument overload lets the caller set
        /// it.
        /// </summary>
        public ArchivPJZuschlaegeItem GetItem(int aenderungsNr, int belID, int zuschlagID, int vorPosID, int steuerperiode, int erfassungstyp, short mandant)
        {
            return ArchivPJZuschlaegeItem.Fetch(Adapter, aenderungsNr, belID, zuschlagID, vorPosID, steuerperiode, erfassungstyp, mandant, false);
        }

        public ArchivPJZuschlaegeItem GetItem(int aenderungsNr, int belID, int zuschlagID, int vorPosID, int steuerperiode, int erfassungstyp, short mandant, bool uncommittedSnapshot)
        {
            return ArchivPJZuschlaegeItem.Fetch(Adapter, aenderungsNr, belID, zuschlagID, vorPosID, steuerperiode, erfassungstyp, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Uses the same seven-part key and returns the bool from ArchivPJZuschlaegeItem.Delete.
        /// </summary>
        public bool Delete(int aenderungsNr, int belID, int zuschlagID, int vorPosID, int steuerperiode, int erfassungstyp, short mandant)
        {
            return ArchivPJZuschlaegeItem.Delete(Adapter, aenderungsNr, belID, zuschlagID, vorPosID, steuerperiode, erfassungstyp, mandant);
        }

        public ArchivPJZuschlaegeSet GetList(short mandant)
        {
            return ArchivPJZuschlaegeSet.Fetch(Adapter, mandant, false);
        }

        /// <summary>
        /// Forwards the caller's uncommittedSnapshot, where GetList(mandant) sends false.
        /// </summary>
        public ArchivPJZuschlaegeSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return ArchivPJZuschlaegeSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    
    }

}
