/*
 * Forwards RabattlistenArtikel operations to RabattlistenArtikelItem and RabattlistenArtikelSet,
 * each call carrying the inherited Adapter. Single items are addressed by iD alone, with no
 * mandant. Lists always take mandant. Two named list methods filter by a related record instead of
 * a plain key.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class RabattlistenArtikelFactory : EntityFactory<RabattlistenArtikelItem, RabattlistenArtikelSet>
    {
        public RabattlistenArtikelFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Takes no key at all, so the iD later used with GetItem and Delete is not chosen by the
        /// caller here.
        /// </summary>
        public RabattlistenArtikelItem Create()
        {
            return RabattlistenArtikelItem.Create(this.Adapter);
        }


        /// <summary>
        /// Calls Fetch with the snapshot flag false.
        /// </summary>
        public RabattlistenArtikelItem GetItem(int iD)
        {
            return RabattlistenArtikelItem.Fetch(this.Adapter, iD, false);
        }

        public RabattlistenArtikelItem GetItem(int iD, bool uncommittedSnapshot)
        {
            return RabattlistenArtikelItem.Fetch(this.Adapter, iD, uncommittedSnapshot);
        }


        public bool Delete(int iD)
        {
            return RabattlistenArtikelItem.Delete(this.Adapter, iD);
        }

        public RabattlistenArtikelSet GetList(short mandant)
        {
            return RabattlistenArtikelSet.Fetch(this.Adapter, mandant, false);
        }
        
        public RabattlistenArtikelSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return RabattlistenArtikelSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Filters by listeID within a mandant. The method name is distinct from GetList, so
        /// overload resolution cannot confuse it with the other list methods.
        /// </summary>
        public RabattlistenArtikelSet GetListByRabattlisten(short mandant, int listeID, bool uncommittedSnapshot)
        {
            return RabattlistenArtikelSet.FetchByRabattlisten(this.Adapter, mandant, listeID, uncommittedSnapshot);
        }

        /// <summary>
        /// Argument order is artikelnummer, mandant, auspraegungID, then the flag. This differs
        /// from GetListByRabattlisten, where mandant comes first.
        /// </summary>
        public RabattlistenArtikelSet GetListByArtikelVarianten(string artikelnummer, short mandant, int auspraegungID,
            bool uncommittedSnapshot)
        {
            return RabattlistenArtikelSet.FetchByArtikelVarianten(this.Adapter, artikelnummer, mandant, auspraegungID,
                uncommittedSnapshot);
        }
    }
}
