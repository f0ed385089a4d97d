/*
 * Delegates Rahmenvertrag operations to static members of RahmenvertragItem and RahmenvertragSet,
 * passing the inherited Adapter along with the caller's id and mandant unchanged. Lists are only
 * available per mandant.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class RahmenvertragFactory : EntityFactory<RahmenvertragItem, RahmenvertragSet>
    {
        public RahmenvertragFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// The caller supplies id; the factory does not generate or check it.
        /// </summary>
        public RahmenvertragItem Create(int id, short mandant)
        {
            return RahmenvertragItem.Create(this.Adapter, id, mandant);
        }


        /// <summary>
        /// Calls Fetch with the snapshot flag false.
        /// </summary>
        public RahmenvertragItem GetItem(int id, short mandant)
        {
            return RahmenvertragItem.Fetch(this.Adapter, id, mandant, false);
        }

        public RahmenvertragItem GetItem(int id, short mandant, bool uncommittedSnapshot)
        {
            return RahmenvertragItem.Fetch(this.Adapter, id, mandant, uncommittedSnapshot);
        }


        public bool Delete(int id, short mandant)
        {
            return RahmenvertragItem.Delete(this.Adapter, id, mandant);
        }

        /// <summary>
        /// Returns the set for one mandant without a snapshot.
        /// </summary>
        public RahmenvertragSet GetList(short mandant)
        {
            return RahmenvertragSet.Fetch(this.Adapter, mandant, false);
        }
        
        public RahmenvertragSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return RahmenvertragSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
