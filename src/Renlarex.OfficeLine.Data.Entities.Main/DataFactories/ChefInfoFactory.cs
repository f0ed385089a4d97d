
/*
 * Routes ChefInfoItem and ChefInfoSet access through the Adapter given at construction, without
 * adding any logic of its own. A single record needs the full four-part key of benutzer, iD,
 * hierarchie and mandant, and the same key in the same order is used by Create, GetItem and
 * Delete.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class ChefInfoFactory : EntityFactory<ChefInfoItem, ChefInfoSet>
    {
        public ChefInfoFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// hierarchie and mandant are both short, so exchanging them still compiles but targets
        /// another record.
        /// </summary>
        public ChefInfoItem Create(string benutzer, int iD, short hierarchie, short mandant)
        {
            return ChefInfoItem.Create(Adapter,  benutzer,  iD,  hierarchie,  mandant);
        }

        public ChefInfoItem GetItem(string benutzer, int iD, short hierarchie, short mandant)
        {
            // Fixes uncommittedSnapshot to false before forwarding the key.
            return ChefInfoItem.Fetch(Adapter,  benutzer,  iD,  hierarchie,  mandant,  false);
        }

        public ChefInfoItem GetItem(string benutzer, int iD, short hierarchie, short mandant, bool uncommittedSnapshot)
        {
            return ChefInfoItem.Fetch(Adapter,  benutzer,  iD,  hierarchie,  mandant,  uncommittedSnapshot);
        }

        public bool Delete(string benutzer, int iD, short hierarchie, short mandant)
        {
            return ChefInfoItem.Delete(Adapter,  benutzer,  iD,  hierarchie,  mandant);
        }

        /// <summary>
        /// Returns the entries for one mandant; benutzer, iD and hierarchie are not used to filter
        /// the list.
        /// </summary>
        public ChefInfoSet GetList(short mandant)
        {
            return ChefInfoSet.Fetch(Adapter,  mandant,  false);
        }

        public ChefInfoSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return ChefInfoSet.Fetch(Adapter,  mandant,  uncommittedSnapshot);
        }
    }
}
