/*
 * Forwards RahmenvertragPositionen operations to RahmenvertragPositionenItem and
 * RahmenvertragPositionenSet with the Adapter from the base class. Single positions are keyed by
 * ravPosId and mandant. Lists cover one mandant.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class RahmenvertragPositionenFactory : EntityFactory<RahmenvertragPositionenItem, RahmenvertragPositionenSet>
    {
        public RahmenvertragPositionenFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// ravPosId comes from the caller; nothing here allocates it.
        /// </summary>
        public RahmenvertragPositionenItem Create(int ravPosId, short mandant)
        {
            return RahmenvertragPositionenItem.Create(this.Adapter, ravPosId, mandant);
        }


        /// <summary>
        /// Calls Fetch with uncommittedSnapshot false.
        /// </summary>
        public RahmenvertragPositionenItem GetItem(int ravPosId, short mandant)
        {
            return RahmenvertragPositionenItem.Fetch(this.Adapter, ravPosId, mandant, false);
        }

        public RahmenvertragPositionenItem GetItem(int ravPosId, short mandant, bool uncommittedSnapshot)
        {
            return RahmenvertragPositionenItem.Fetch(this.Adapter, ravPosId, mandant, uncommittedSnapshot);
        }


        public bool Delete(int ravPosId, short mandant)
        {
            return RahmenvertragPositionenItem.Delete(this.Adapter, ravPosId, mandant);
        }

        /// <summary>
        /// Returns all positions for the mandant without a snapshot.
        /// </summary>
        public RahmenvertragPositionenSet GetList(short mandant)
        {
            return RahmenvertragPositionenSet.Fetch(this.Adapter, mandant, false);
        }
        
        public RahmenvertragPositionenSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return RahmenvertragPositionenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
