
/*
 * Routes access to DMSTrefferlisteSpaltenItem and DMSTrefferlisteSpaltenSet through the Adapter
 * given at construction. A single record is identified by five values: erpArchivID, oLUser,
 * documentTypeId, dMSID and erpName. Lists take no key at all.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class DMSTrefferlisteSpaltenFactory : EntityFactory<DMSTrefferlisteSpaltenItem, DMSTrefferlisteSpaltenSet>
    {
        public DMSTrefferlisteSpaltenFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Three of the five key parts are strings (oLUser, dMSID, erpName) and two are ints, so a
        /// reordering within either group compiles unnoticed. Keep the order identical in Create,
        /// GetItem and Delete.
        /// </summary>
        public DMSTrefferlisteSpaltenItem Create(int erpArchivID, string oLUser, int documentTypeId, string dMSID, string erpName)
        {
            return DMSTrefferlisteSpaltenItem.Create(Adapter,  erpArchivID,  oLUser,  documentTypeId,  dMSID,  erpName);
        }

        public DMSTrefferlisteSpaltenItem GetItem(int erpArchivID, string oLUser, int documentTypeId, string dMSID, string erpName)
        {
            // Forwards all five key parts with uncommittedSnapshot set to false.
            return DMSTrefferlisteSpaltenItem.Fetch(Adapter,  erpArchivID,  oLUser,  documentTypeId,  dMSID,  erpName,  false);
        }

        public DMSTrefferlisteSpaltenItem GetItem(int erpArchivID, string oLUser, int documentTypeId, string dMSID, string erpName, bool uncommittedSnapshot)
        {
            return DMSTrefferlisteSpaltenItem.Fetch(Adapter,  erpArchivID,  oLUser,  documentTypeId,  dMSID,  erpName,  uncommittedSnapshot);
        }

        public bool Delete(int erpArchivID, string oLUser, int documentTypeId, string dMSID, string erpName)
        {
            return DMSTrefferlisteSpaltenItem.Delete(Adapter,  erpArchivID,  oLUser,  documentTypeId,  dMSID,  erpName);
        }

        /// <summary>
        /// No mandant or other filter is passed, so the set is fetched without narrowing by any key
        /// part.
        /// </summary>
        public DMSTrefferlisteSpaltenSet GetList()
        {
            return DMSTrefferlisteSpaltenSet.Fetch(Adapter,  false);
        }

        public DMSTrefferlisteSpaltenSet GetList(bool uncommittedSnapshot)
        {
            return DMSTrefferlisteSpaltenSet.Fetch(Adapter,  uncommittedSnapshot);
        }
    }
}
