
/*
 * Forwards DruckbelegeAItem and DruckbelegeASet calls to their static members, each with the
 * shared Adapter. Records are keyed by the two shorts druckbeleg and typ, and no mandant is
 * involved.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class DruckbelegeAFactory : EntityFactory<DruckbelegeAItem, DruckbelegeASet>
    {
        public DruckbelegeAFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// druckbeleg and typ are both short, so exchanging them compiles but targets a different
        /// record.
        /// </summary>
        public DruckbelegeAItem Create(short druckbeleg, short typ)
        {
            return DruckbelegeAItem.Create(Adapter,  druckbeleg,  typ);
        }

        public DruckbelegeAItem GetItem(short druckbeleg, short typ)
        {
            // Same as the next overload with false for uncommittedSnapshot.
            return DruckbelegeAItem.Fetch(Adapter,  druckbeleg,  typ,  false);
        }

        public DruckbelegeAItem GetItem(short druckbeleg, short typ, bool uncommittedSnapshot)
        {
            return DruckbelegeAItem.Fetch(Adapter,  druckbeleg,  typ,  uncommittedSnapshot);
        }

        public bool Delete(short druckbeleg, short typ)
        {
            return DruckbelegeAItem.Delete(Adapter,  druckbeleg,  typ);
        }

        /// <summary>
        /// Fetches the whole set without a key or mandant filter.
        /// </summary>
        public DruckbelegeASet GetList()
        {
            return DruckbelegeASet.Fetch(Adapter,  false);
        }

        public DruckbelegeASet GetList(bool uncommittedSnapshot)
        {
            return DruckbelegeASet.Fetch(Adapter,  uncommittedSnapshot);
        }
    }
}
