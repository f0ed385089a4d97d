
/*
 * Routes DruckprozesseBelegarten2Item access, keyed by tAN, to its static members along with the
 * Adapter. Lists can be fetched either whole or narrowed by druckprozessTAN, both through
 * DruckprozesseBelegarten2Set.Fetch.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class DruckprozesseBelegarten2Factory : EntityFactory<DruckprozesseBelegarten2Item, DruckprozesseBelegarten2Set>
    {
        public DruckprozesseBelegarten2Factory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// The int tAN alone identifies a record.
        /// </summary>
        public DruckprozesseBelegarten2Item Create(int tAN)
        {
            return DruckprozesseBelegarten2Item.Create(Adapter,  tAN);
        }

        public DruckprozesseBelegarten2Item GetItem(int tAN)
        {
            // Forwards tAN with uncommittedSnapshot set to false.
            return DruckprozesseBelegarten2Item.Fetch(Adapter,  tAN,  false);
        }

        public DruckprozesseBelegarten2Item GetItem(int tAN, bool uncommittedSnapshot)
        {
            return DruckprozesseBelegarten2Item.Fetch(Adapter,  tAN,  uncommittedSnapshot);
        }

        public bool Delete(int tAN)
        {
            return DruckprozesseBelegarten2Item.Delete(Adapter,  tAN);
        }

        /// <summary>
        /// Fetches the set with no filter.
        /// </summary>
        public DruckprozesseBelegarten2Set GetList()
        {
            return DruckprozesseBelegarten2Set.Fetch(Adapter,  false);
        }

        public DruckprozesseBelegarten2Set GetList(bool uncommittedSnapshot)
        {
            return DruckprozesseBelegarten2Set.Fetch(Adapter,  uncommittedSnapshot);
        }

        /// <summary>
        /// Narrows the list to one druckprozessTAN. This overload has no flagless form, so callers
        /// must pass uncommittedSnapshot themselves. C# tells it apart from GetList(bool) by the
        /// argument count.
        /// </summary>
        public DruckprozesseBelegarten2Set GetList(int druckprozessTAN, bool uncommittedSnapshot)
        {
            return DruckprozesseBelegarten2Set.Fetch(Adapter,  druckprozessTAN,  uncommittedSnapshot);
        }
    }
}
