
/*
 * Routes DruckbelegeDItem and DruckbelegeDSet access through the Adapter given at construction. A
 * record is identified by druckbeleg and typ, and there is no mandant part.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class DruckbelegeDFactory : EntityFactory<DruckbelegeDItem, DruckbelegeDSet>
    {
        public DruckbelegeDFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Both key parts are short, so keep druckbeleg first and typ second in every keyed call.
        /// </summary>
        public DruckbelegeDItem Create(short druckbeleg, short typ)
        {
            return DruckbelegeDItem.Create(Adapter,  druckbeleg,  typ);
        }

        public DruckbelegeDItem GetItem(short druckbeleg, short typ)
        {
            // Passes false as uncommittedSnapshot; otherwise identical to the next overload.
            return DruckbelegeDItem.Fetch(Adapter,  druckbeleg,  typ,  false);
        }

        public DruckbelegeDItem GetItem(short druckbeleg, short typ, bool uncommittedSnapshot)
        {
            return DruckbelegeDItem.Fetch(Adapter,  druckbeleg,  typ,  uncommittedSnapshot);
        }

        public bool Delete(short druckbeleg, short typ)
        {
            return DruckbelegeDItem.Delete(Adapter,  druckbeleg,  typ);
        }

        /// <summary>
        /// No filter is passed, so the set is not narrowed by key or mandant.
        /// </summary>
        public DruckbelegeDSet GetList()
        {
            return DruckbelegeDSet.Fetch(Adapter,  false);
        }

        public DruckbelegeDSet GetList(bool uncommittedSnapshot)
        {
            return DruckbelegeDSet.Fetch(Adapter,  uncommittedSnapshot);
        }
    }
}
