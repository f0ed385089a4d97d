/*
 * Gives create, fetch, delete and list access to ArchivPJBelegeItem and ArchivPJBelegeSet. It does
 * this by passing each call on, with the inherited Adapter, to a static method on one of those two
 * types. One item is named by aenderungsNr, belID, erfassungstyp and mandant, and a list is
 * fetched per mandant.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class ArchivPJBelegeFactory : EntityFactory<ArchivPJBelegeItem, ArchivPJBelegeSet>
    {
        /// <summary>
        /// The adapter goes only to the EntityFactory base, and every method below reads it back
        /// through the inherited Adapter property.
        /// </summary>
        public ArchivPJBelegeFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        public ArchivPJBelegeItem Create(int aenderungsNr, int belID, int erfassungstyp, short mandant)
        {
            return ArchivPJBelegeItem.Create(Adapter, aenderungsNr, belID, erfassungstyp, mandant);
        }

        /// <summary>
        /// Passes false for uncommittedSnapshot; callers that need to choose the flag use the next
        /// overload.
        /// </summary>
        public ArchivPJBelegeItem GetItem(int aenderungsNr, int belID, int erfassungstyp, short mandant)
        {
            return ArchivPJBelegeItem.Fetch(Adapter, aenderungsNr, belID, erfassungstyp, mandant, false);
        }

        public ArchivPJBelegeItem GetItem(int aenderungsNr, int belID, int erfassungstyp, short mandant, bool uncommittedSnapshot)
        {
            return ArchivPJBelegeItem.Fetch(Adapter, aenderungsNr, belID, erfassungstyp, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// The three int key parts are passed by position, so swapping belID and erfassungstyp
        /// still compiles but names a different key; the bool result comes straight from
        /// ArchivPJBelegeItem.Delete.
        /// </summary>
        public bool Delete(int aenderungsNr, int belID, int erfassungstyp, short mandant)
        {
            return ArchivPJBelegeItem.Delete(Adapter, aenderungsNr, belID, erfassungstyp, mandant);
        }

        public ArchivPJBelegeSet GetList(short mandant)
        {
            return ArchivPJBelegeSet.Fetch(Adapter, mandant, false);
        }

        /// <summary>
        /// Same as GetList(mandant), except that the caller sets the uncommittedSnapshot flag.
        /// </summary>
        public ArchivPJBelegeSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return ArchivPJBelegeSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    
    }

}
