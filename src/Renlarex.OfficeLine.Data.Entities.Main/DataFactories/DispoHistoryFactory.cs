
/*
 * Routes DispoHistoryItem access, keyed by artikel, auspraegungID, periode and mandant, and
 * per-mandant DispoHistorySet reads to those types' static members. The Adapter given at
 * construction goes along with each call.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class DispoHistoryFactory : EntityFactory<DispoHistoryItem, DispoHistorySet>
    {
        public DispoHistoryFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// auspraegungID and periode are both ints next to each other, so swapping them compiles
        /// but addresses the wrong record; keep this order in all three keyed methods.
        /// </summary>
        public DispoHistoryItem Create(string artikel, int auspraegungID, int periode, short mandant)
        {
            return DispoHistoryItem.Create(Adapter,  artikel,  auspraegungID,  periode,  mandant);
        }

        public DispoHistoryItem GetItem(string artikel, int auspraegungID, int periode, short mandant)
        {
            // Same as the next overload with uncommittedSnapshot fixed to false.
            return DispoHistoryItem.Fetch(Adapter,  artikel,  auspraegungID,  periode,  mandant,  false);
        }

        public DispoHistoryItem GetItem(string artikel, int auspraegungID, int periode, short mandant, bool uncommittedSnapshot)
        {
            return DispoHistoryItem.Fetch(Adapter,  artikel,  auspraegungID,  periode,  mandant,  uncommittedSnapshot);
        }

        public bool Delete(string artikel, int auspraegungID, int periode, short mandant)
        {
            return DispoHistoryItem.Delete(Adapter,  artikel,  auspraegungID,  periode,  mandant);
        }

        /// <summary>
        /// Selects by mandant alone, so all artikel and periode values of that mandant are
        /// included.
        /// </summary>
        public DispoHistorySet GetList(short mandant)
        {
            return DispoHistorySet.Fetch(Adapter,  mandant,  false);
        }

        public DispoHistorySet GetList(short mandant, bool uncommittedSnapshot)
        {
            return DispoHistorySet.Fetch(Adapter,  mandant,  uncommittedSnapshot);
        }
    }
}
