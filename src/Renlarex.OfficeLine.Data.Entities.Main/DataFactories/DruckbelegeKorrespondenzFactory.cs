
/*
 * Forwards DruckbelegeKorrespondenzItem and DruckbelegeKorrespondenzSet calls with the Adapter
 * from construction. The key is three shorts in the order mandant, typ, druckbeleg. mandant comes
 * first here, unlike in most of the other factories.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class DruckbelegeKorrespondenzFactory : EntityFactory<DruckbelegeKorrespondenzItem, DruckbelegeKorrespondenzSet>
    {
        public DruckbelegeKorrespondenzFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// All three key parts are short, so any permutation compiles. For example, passing
        /// druckbeleg where mandant belongs is not caught by the compiler.
        /// </summary>
        public DruckbelegeKorrespondenzItem Create(short mandant, short typ, short druckbeleg)
        {
            return DruckbelegeKorrespondenzItem.Create(Adapter,  mandant,  typ,  druckbeleg);
        }

        public DruckbelegeKorrespondenzItem GetItem(short mandant, short typ, short druckbeleg)
        {
            // Delegates with uncommittedSnapshot fixed to false.
            return DruckbelegeKorrespondenzItem.Fetch(Adapter,  mandant,  typ,  druckbeleg,  false);
        }

        public DruckbelegeKorrespondenzItem GetItem(short mandant, short typ, short druckbeleg, bool uncommittedSnapshot)
        {
            return DruckbelegeKorrespondenzItem.Fetch(Adapter,  mandant,  typ,  druckbeleg,  uncommittedSnapshot);
        }

        public bool Delete(short mandant, short typ, short druckbeleg)
        {
            return DruckbelegeKorrespondenzItem.Delete(Adapter,  mandant,  typ,  druckbeleg);
        }

        /// <summary>
        /// Lists the entries for one mandant regardless of typ and druckbeleg.
        /// </summary>
        public DruckbelegeKorrespondenzSet GetList(short mandant)
        {
            return DruckbelegeKorrespondenzSet.Fetch(Adapter,  mandant,  false);
        }

        public DruckbelegeKorrespondenzSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return DruckbelegeKorrespondenzSet.Fetch(Adapter,  mandant,  uncommittedSnapshot);
        }
    }
}
