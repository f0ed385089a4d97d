
/*
 * Forwards DispostapelItem and DispostapelSet operations to their static members with the shared
 * Adapter. A record is keyed by the string stapelkennung followed by the shorts stapeltyp and
 * mandant. Lists are narrowed by mandant.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class DispostapelFactory : EntityFactory<DispostapelItem, DispostapelSet>
    {
        public DispostapelFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// stapeltyp and mandant are adjacent shorts, so their order matters even though a swap
        /// compiles.
        /// </summary>
        public DispostapelItem Create(string stapelkennung, short stapeltyp, short mandant)
        {
            return DispostapelItem.Create(Adapter,  stapelkennung,  stapeltyp,  mandant);
        }

        public DispostapelItem GetItem(string stapelkennung, short stapeltyp, short mandant)
        {
            // Uses false for uncommittedSnapshot before delegating.
            return DispostapelItem.Fetch(Adapter,  stapelkennung,  stapeltyp,  mandant,  false);
        }

        public DispostapelItem GetItem(string stapelkennung, short stapeltyp, short mandant, bool uncommittedSnapshot)
        {
            return DispostapelItem.Fetch(Adapter,  stapelkennung,  stapeltyp,  mandant,  uncommittedSnapshot);
        }

        public bool Delete(string stapelkennung, short stapeltyp, short mandant)
        {
            return DispostapelItem.Delete(Adapter,  stapelkennung,  stapeltyp,  mandant);
        }

        /// <summary>
        /// Only mandant is used, so entries with any stapelkennung and stapeltyp are returned
        /// together.
        /// </summary>
        public DispostapelSet GetList(short mandant)
        {
            return DispostapelSet.Fetch(Adapter,  mandant,  false);
        }

        public DispostapelSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return DispostapelSet.Fetch(Adapter,  mandant,  uncommittedSnapshot);
        }
    }
}
