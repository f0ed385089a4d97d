
/*
 * Connects callers to DispoArtikelItem and DispoArtikelSet through the Adapter. A record is keyed
 * by belPosID, type, belPosStID and mandant, in that order. Lists are chosen by mandant.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class DispoArtikelFactory : EntityFactory<DispoArtikelItem, DispoArtikelSet>
    {
        public DispoArtikelFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// The key alternates int, short, int, short, so exchanging belPosID with belPosStID, or
        /// type with mandant, still compiles but names a different record.
        /// </summary>
        public DispoArtikelItem Create(int belPosID, short type, int belPosStID, short mandant)
        {
            return DispoArtikelItem.Create(Adapter,  belPosID,  type,  belPosStID,  mandant);
        }

        public DispoArtikelItem GetItem(int belPosID, short type, int belPosStID, short mandant)
        {
            // Passes false as uncommittedSnapshot after the four key parts.
            return DispoArtikelItem.Fetch(Adapter,  belPosID,  type,  belPosStID,  mandant,  false);
        }

        public DispoArtikelItem GetItem(int belPosID, short type, int belPosStID, short mandant, bool uncommittedSnapshot)
        {
            return DispoArtikelItem.Fetch(Adapter,  belPosID,  type,  belPosStID,  mandant,  uncommittedSnapshot);
        }

        public bool Delete(int belPosID, short type, int belPosStID, short mandant)
        {
            return DispoArtikelItem.Delete(Adapter,  belPosID,  type,  belPosStID,  mandant);
        }

        /// <summary>
        /// Only mandant selects the list; the position identifiers and type are ignored here.
        /// </summary>
        public DispoArtikelSet GetList(short mandant)
        {
            return DispoArtikelSet.Fetch(Adapter,  mandant,  false);
        }

        public DispoArtikelSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return DispoArtikelSet.Fetch(Adapter,  mandant,  uncommittedSnapshot);
        }
    }
}
