/*
 * Wraps the static Create, Fetch and Delete of ArchivVKBelegeItem and the static Fetch of
 * ArchivVKBelegeSet, passing the inherited Adapter each time. An item is named by aenderungsNr,
 * belID and mandant, with no erfassungstyp part. Lists are fetched per mandant.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class ArchivVKBelegeFactory : EntityFactory<ArchivVKBelegeItem, ArchivVKBelegeSet>
    {
        /// <summary>
        /// The base class keeps the adapter that each method passes on.
        /// </summary>
        public ArchivVKBelegeFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// aenderungsNr and belID are both int and passed by position, so their order matters.
        /// </summary>
        public ArchivVKBelegeItem Create(int aenderungsNr, int belID, short mandant)
        {
            return ArchivVKBelegeItem.Create(Adapter, aenderungsNr, belID, mandant);
        }

        /// <summary>
        /// Sends false as uncommittedSnapshot; the four-argument overload takes it from the caller.
        /// </summary>
        public ArchivVKBelegeItem GetItem(int aenderungsNr, int belID, short mandant)
        {
            return ArchivVKBelegeItem.Fetch(Adapter, aenderungsNr, belID, mandant, false);
        }

        public ArchivVKBelegeItem GetItem(int aenderungsNr, int belID, short mandant, bool uncommittedSnapshot)
        {
            return ArchivVKBelegeItem.Fetch(Adapter, aenderungsNr, belID, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Returns ArchivVKBelegeItem.Delete's bool for the three-part key.
        /// </summary>
        public bool Delete(int aenderungsNr, int belID, short mandant)
        {
            return ArchivVKBelegeItem.Delete(Adapter, aenderungsNr, belID, mandant);
        }

        public ArchivVKBelegeSet GetList(short mandant)
        {
            return ArchivVKBelegeSet.Fetch(Adapter, mandant, false);
        }

        /// <summary>
        /// Forwards the caller's uncommittedSnapshot, where GetList(mandant) sends false.
        /// </summary>
        public ArchivVKBelegeSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return ArchivVKBelegeSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    
    }

}
