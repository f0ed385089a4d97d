/*
 * Gives access to ArchivPicklistenPosFLifoItem and ArchivPicklistenPosFLifoSet by forwarding every
 * call, with the inherited Adapter, to those types' static methods. An item is named by
 * aenderungsNr, pickPosID, bestandsID and mandant. Lists can be fetched per mandant or through a
 * narrower overload that also takes aenderungsNr and pickPosID. That narrower overload has no form
 * without the flag, so the caller must always supply uncommittedSnapshot.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class ArchivPicklistenPosFLifoFactory : EntityFactory<ArchivPicklistenPosFLifoItem, ArchivPicklistenPosFLifoSet>
    {
        /// <summary>
        /// The base stores the adapter, which each method reads as Adapter.
        /// </summary>
        public ArchivPicklistenPosFLifoFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// aenderungsNr, pickPosID and bestandsID are all int and passed by position, so their
        /// order must be kept.
        /// </summary>
        public ArchivPicklistenPosFLifoItem Create(int aenderungsNr, int pickPosID, int bestandsID, short mandant)
        {
            return ArchivPicklistenPosFLifoItem.Create(Adapter, aenderungsNr, pickPosID, bestandsID, mandant);
        }

        /// <summary>
        /// Fixes uncommittedSnapshot to false; use the five-argument overload to choose it.
        /// </summary>
        public ArchivPicklistenPosFLifoItem GetItem(int aenderungsNr, int pickPosID, int bestandsID, short mandant)
        {
            return ArchivPicklistenPosFLifoItem.Fetch(Adapter, aenderungsNr, pickPosID, bestandsID, mandant, false);
        }

        public ArchivPicklistenPosFLifoItem GetItem(int aenderungsNr, int pickPosID, int bestandsID, short mandant, bool uncommittedSnapshot)
        {
            return ArchivPicklistenPosFLifoItem.Fetch(Adapter, aenderungsNr, pickPosID, bestandsID, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Returns ArchivPicklistenPosFLifoItem.Delete's result for the four-part key.
        /// </summary>
        public bool Delete(int aenderungsNr, int pickPosID, int bestandsID, short mandant)
        {
            return ArchivPicklistenPosFLifoItem.Delete(Adapter, aenderungsNr, pickPosID, bestandsID, mandant);
        }

        public ArchivPicklistenPosFLifoSet GetList(short mandant)
        {
            return ArchivPicklistenPosFLifoSet.Fetch(Adapter, mandant, false);
        }

        public ArchivPicklistenPosFLifoSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return ArchivPicklistenPosFLifoSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Passes aenderungsNr, pickPosID and mandant to the matching
        /// ArchivPicklistenPosFLifoSet.Fetch overload; unlike GetList(mandant), this form has no
        /// variant that defaults the flag.
        /// </summary>
        public ArchivPicklistenPosFLifoSet GetList(int aenderungsNr, int pickPosID, short mandant, bool uncommittedSnapshot)
        {
            return ArchivPicklistenPosFLifoSet.Fetch(Adapter, aenderungsNr, pickPosID, mandant, uncommittedSnapshot);
        }
    
    }

}
