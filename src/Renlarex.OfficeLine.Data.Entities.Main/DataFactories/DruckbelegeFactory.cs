
/*
 * Delegates DruckbelegeItem creation, lookup and deletion, keyed by druckbeleg and typ, plus
 * unfiltered DruckbelegeSet reads to those types' static members. The base class's Adapter
 * accompanies each call.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class DruckbelegeFactory : EntityFactory<DruckbelegeItem, DruckbelegeSet>
    {
        public DruckbelegeFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Two short key parts; a transposition of them would still compile.
        /// </summary>
        public DruckbelegeItem Create(short druckbeleg, short typ)
        {
            return DruckbelegeItem.Create(Adapter,  druckbeleg,  typ);
        }

        public DruckbelegeItem GetItem(short druckbeleg, short typ)
        {
            // Forwards with uncommittedSnapshot set to false.
            return DruckbelegeItem.Fetch(Adapter,  druckbeleg,  typ,  false);
        }

        public DruckbelegeItem GetItem(short druckbeleg, short typ, bool uncommittedSnapshot)
        {
            return DruckbelegeItem.Fetch(Adapter,  druckbeleg,  typ,  uncommittedSnapshot);
        }

        public bool Delete(short druckbeleg, short typ)
        {
            return DruckbelegeItem.Delete(Adapter,  druckbeleg,  typ);
        }

        /// <summary>
        /// Reads the set with no mandant or key narrowing.
        /// </summary>
        public DruckbelegeSet GetList()
        {
            return DruckbelegeSet.Fetch(Adapter,  false);
        }

        public DruckbelegeSet GetList(bool uncommittedSnapshot)
        {
            return DruckbelegeSet.Fetch(Adapter,  uncommittedSnapshot);
        }
    }
}
