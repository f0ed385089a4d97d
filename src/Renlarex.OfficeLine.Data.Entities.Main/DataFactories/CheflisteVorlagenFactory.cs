
/*
 * Connects callers to CheflisteVorlagenItem and CheflisteVorlagenSet through the shared Adapter.
 * Records are keyed by vorlagenname, mandant, reihenfolge and typ, in that order. Unlike most
 * neighbouring factories, mandant sits second in the key rather than last. Lists are narrowed by
 * mandant only.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class CheflisteVorlagenFactory : EntityFactory<CheflisteVorlagenItem, CheflisteVorlagenSet>
    {
        public CheflisteVorlagenFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// mandant and typ are both short and are separated by the int reihenfolge, so a
        /// transposition between them would still compile. Pass the arguments in the exact order
        /// shown.
        /// </summary>
        public CheflisteVorlagenItem Create(string vorlagenname, short mandant, int reihenfolge, short typ)
        {
            return CheflisteVorlagenItem.Create(Adapter,  vorlagenname,  mandant,  reihenfolge,  typ);
        }

        public CheflisteVorlagenItem GetItem(string vorlagenname, short mandant, int reihenfolge, short typ)
        {
            // Calls the same Fetch as the next overload, with uncommittedSnapshot fixed to false.
            return CheflisteVorlagenItem.Fetch(Adapter,  vorlagenname,  mandant,  reihenfolge,  typ,  false);
        }

        public CheflisteVorlagenItem GetItem(string vorlagenname, short mandant, int reihenfolge, short typ, bool uncommittedSnapshot)
        {
            return CheflisteVorlagenItem.Fetch(Adapter,  vorlagenname,  mandant,  reihenfolge,  typ,  uncommittedSnapshot);
        }

        public bool Delete(string vorlagenname, short mandant, int reihenfolge, short typ)
        {
            return CheflisteVorlagenItem.Delete(Adapter,  vorlagenname,  mandant,  reihenfolge,  typ);
        }

        /// <summary>
        /// Filters by mandant alone, so every vorlagenname, reihenfolge and typ for that mandant is
        /// included.
        /// </summary>
        public CheflisteVorlagenSet GetList(short mandant)
        {
            return CheflisteVorlagenSet.Fetch(Adapter,  mandant,  false);
        }

        public CheflisteVorlagenSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return CheflisteVorlagenSet.Fetch(Adapter,  mandant,  uncommittedSnapshot);
        }
    }
}
