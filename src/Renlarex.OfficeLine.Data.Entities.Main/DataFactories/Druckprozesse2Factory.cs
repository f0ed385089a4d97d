
/*
 * Wraps Druckprozesse2Item and Druckprozesse2Set access with the shared Adapter. A single record
 * is addressed by tAN alone, without mandant. Lists, by contrast, are selected by mandant.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class Druckprozesse2Factory : EntityFactory<Druckprozesse2Item, Druckprozesse2Set>
    {
        public Druckprozesse2Factory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// tAN is the entire key used by Create, GetItem and Delete.
        /// </summary>
        public Druckprozesse2Item Create(int tAN)
        {
            return Druckprozesse2Item.Create(Adapter,  tAN);
        }

        public Druckprozesse2Item GetItem(int tAN)
        {
            // Same as the next overload with uncommittedSnapshot set to false.
            return Druckprozesse2Item.Fetch(Adapter,  tAN,  false);
        }

        public Druckprozesse2Item GetItem(int tAN, bool uncommittedSnapshot)
        {
            return Druckprozesse2Item.Fetch(Adapter,  tAN,  uncommittedSnapshot);
        }

        public bool Delete(int tAN)
        {
            return Druckprozesse2Item.Delete(Adapter,  tAN);
        }

        /// <summary>
        /// The list filter is mandant even though the single-record methods take no mandant.
        /// </summary>
        public Druckprozesse2Set GetList(short mandant)
        {
            return Druckprozesse2Set.Fetch(Adapter,  mandant,  false);
        }

        public Druckprozesse2Set GetList(short mandant, bool uncommittedSnapshot)
        {
            return Druckprozesse2Set.Fetch(Adapter,  mandant,  uncommittedSnapshot);
        }
    }
}
