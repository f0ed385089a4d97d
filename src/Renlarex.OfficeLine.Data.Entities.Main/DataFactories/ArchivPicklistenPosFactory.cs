/*
 * Forwards create, fetch, delete and list calls for ArchivPicklistenPosItem and
 * ArchivPicklistenPosSet to those types' static methods, putting the Adapter from the
 * EntityFactory base first. An item is named by aenderungsNr, pickPosID and mandant. Lists come
 * either per mandant or through an overload that also takes aenderungsNr and a pickID, which is a
 * different parameter from the item key's pickPosID.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class ArchivPicklistenPosFactory : EntityFactory<ArchivPicklistenPosItem, ArchivPicklistenPosSet>
    {
        /// <summary>
        /// The adapter is kept by the base class and read as Adapter in every method.
        /// </summary>
        public ArchivPicklistenPosFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// The two int key parts go in by position, aenderungsNr first and pickPosID second.
        /// </summary>
        public ArchivPicklistenPosItem Create(int aenderungsNr, int pickPosID, short mandant)
        {
            return ArchivPicklistenPosItem.Create(Adapter, aenderungsNr, pickPosID, mandant);
        }

        /// <summary>
        /// Same as the next overload with uncommittedSnapshot set to false.
        /// </summary>
        public ArchivPicklistenPosItem GetItem(int aenderungsNr, int pickPosID, short mandant)
        {
            return ArchivPicklistenPosItem.Fetch(Adapter, aenderungsNr, pickPosID, mandant, false);
        }

        public ArchivPicklistenPosItem GetItem(int aenderungsNr, int pickPosID, short mandant, bool uncommittedSnapshot)
        {
            return ArchivPicklistenPosItem.Fetch(Adapter, aenderungsNr, pickPosID, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Returns the bool from ArchivPicklistenPosItem.Delete unchanged.
        /// </summary>
        public bool Delete(int aenderungsNr, int pickPosID, short mandant)
        {
            return ArchivPicklistenPosItem.Delete(Adapter, aenderungsNr, pickPosID, mandant);
        }

        public ArchivPicklistenPosSet GetList(short mandant)
        {
            return ArchivPicklistenPosSet.Fetch(Adapter, mandant, false);
        }

        public ArchivPicklistenPosSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return ArchivPicklistenPosSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Takes pickID rather than pickPosID and forwards it, with aenderungsNr and mandant, to
        /// the matching ArchivPicklistenPosSet.Fetch overload; the flag must always be given here.
        /// </summary>
        public ArchivPicklistenPosSet GetList(int aenderungsNr, int pickID, short mandant, bool uncommittedSnapshot)
        {
            return ArchivPicklistenPosSet.Fetch(Adapter, aenderungsNr, pickID, mandant, uncommittedSnapshot);
        }
    
    }

}
