
/*
 * Forwards DruckprozesseBelegartenItem and DruckprozesseBelegartenSet calls to their static
 * members with the Adapter given at construction. A record is keyed by the int druckprozess, the
 * short typ and the string belegkennzeichen. Lists are read without any filter.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class DruckprozesseBelegartenFactory : EntityFactory<DruckprozesseBelegartenItem, DruckprozesseBelegartenSet>
    {
        public DruckprozesseBelegartenFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// The three key parts have different types, so the compiler rejects a wrong order. The
        /// same order must still be used in Create, GetItem and Delete.
        /// </summary>
        public DruckprozesseBelegartenItem Create(int druckprozess, short typ, string belegkennzeichen)
        {
            return DruckprozesseBelegartenItem.Create(Adapter,  druckprozess,  typ,  belegkennzeichen);
        }

        public DruckprozesseBelegartenItem GetItem(int druckprozess, short typ, string belegkennzeichen)
        {
            // Equivalent to the next overload with uncommittedSnapshot fixed to false.
            return DruckprozesseBelegartenItem.Fetch(Adapter,  druckprozess,  typ,  belegkennzeichen,  false);
        }

        public DruckprozesseBelegartenItem GetItem(int druckprozess, short typ, string belegkennzeichen, bool uncommittedSnapshot)
        {
            return DruckprozesseBelegartenItem.Fetch(Adapter,  druckprozess,  typ,  belegkennzeichen,  uncommittedSnapshot);
        }

        /// <summary>
        /// Returns the bool reported by DruckprozesseBelegartenItem.Delete for the full key.
        /// </summary>
        public bool Delete(int druckprozess, short typ, string belegkennzeichen)
        {
            return DruckprozesseBelegartenItem.Delete(Adapter,  druckprozess,  typ,  belegkennzeichen);
        }

        /// <summary>
        /// No druckprozess or mandant is passed, so the set is fetched unfiltered.
        /// </summary>
        public DruckprozesseBelegartenSet GetList()
        {
            return DruckprozesseBelegartenSet.Fetch(Adapter,  false);
        }

        public DruckprozesseBelegartenSet GetList(bool uncommittedSnapshot)
        {
            return DruckprozesseBelegartenSet.Fetch(Adapter,  uncommittedSnapshot);
        }
    }
}
