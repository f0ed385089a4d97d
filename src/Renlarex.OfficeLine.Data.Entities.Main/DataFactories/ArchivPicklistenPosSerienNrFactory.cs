/*
 * Lets callers work with ArchivPicklistenPosSerienNrItem and ArchivPicklistenPosSerienNrSet by
 * forwarding each call, with the inherited Adapter, to those types' static methods. The item key
 * is pickPosId, the string seriennummer, mandant and aenderungsNr, in that order, with
 * aenderungsNr last. The extra GetList overload instead takes aenderungsNr first and pickPosId
 * second. Lists can also be fetched per mandant alone.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class ArchivPicklistenPosSerienNrFactory : EntityFactory<ArchivPicklistenPosSerienNrItem, ArchivPicklistenPosSerienNrSet>
    {
        /// <summary>
        /// The adapter is stored by the base and read back as Adapter in each method.
        /// </summary>
        public ArchivPicklistenPosSerienNrFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// Unlike the other archive factories, aenderungsNr comes last here; callers used to those
        /// factories must not put it first.
        /// </summary>
        public ArchivPicklistenPosSerienNrItem Create(int pickPosId, string seriennummer, short mandant, int aenderungsNr)
        {
            return ArchivPicklistenPosSerienNrItem.Create(Adapter, pickPosId, seriennummer, mandant, aenderungsNr);
        }

        /// <summary>
        /// Passes false for uncommittedSnapshot; callers that need to choose it use the
        /// six-argument overload.
        /// </summary>
        public ArchivPicklistenPosSerienNrItem GetItem(int pickPosId, string seriennummer, short mandant, int aenderungsNr)
        {
            return ArchivPicklistenPosSerienNrItem.Fetch(Adapter, pickPosId, seriennummer, mandant, aenderungsNr, false);
        }

        public ArchivPicklistenPosSerienNrItem GetItem(int pickPosId, string seriennummer, short mandant, int aenderungsNr, bool uncommittedSnapshot)
        {
            return ArchivPicklistenPosSerienNrItem.Fetch(Adapter, pickPosId, seriennummer, mandant, aenderungsNr, uncommittedSnapshot);
        }

        /// <summary>
        /// Uses the same pickPosId, seriennummer, mandant, aenderungsNr order and returns the
        /// result of ArchivPicklistenPosSerienNrItem.Delete.
        /// </summary>
        public bool Delete(int pickPosId, string seriennummer, short mandant, int aenderungsNr)
        {
            return ArchivPicklistenPosSerienNrItem.Delete(Adapter, pickPosId, seriennummer, mandant, aenderungsNr);
        }

        public ArchivPicklistenPosSerienNrSet GetList(short mandant)
        {
            return ArchivPicklistenPosSerienNrSet.Fetch(Adapter, mandant, false);
        }

        public ArchivPicklistenPosSerienNrSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return ArchivPicklistenPosSerienNrSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Here the order turns around to aenderungsNr, then pickPosId, then mandant, matching
        /// ArchivPicklistenPosSerienNrSet.Fetch; both are int, so a swap compiles. The flag has no
        /// default in this overload.
        /// </summary>
        public ArchivPicklistenPosSerienNrSet GetList(int aenderungsNr, int pickPosId, short mandant, bool uncommittedSnapshot)
        {
            return ArchivPicklistenPosSerienNrSet.Fetch(Adapter, aenderungsNr, pickPosId, mandant, uncommittedSnapshot);
        }
    
    }

}
