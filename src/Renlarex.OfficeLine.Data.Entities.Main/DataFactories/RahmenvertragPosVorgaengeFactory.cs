/*
 * Routes RahmenvertragPosVorgaenge operations to RahmenvertragPosVorgaengeItem and
 * RahmenvertragPosVorgaengeSet, each call receiving the inherited Adapter. A record is addressed
 * by ravPosId, vorPosId and mandant. Lists go by mandant only; this factory offers no filter on
 * either id.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class RahmenvertragPosVorgaengeFactory : EntityFactory<RahmenvertragPosVorgaengeItem, RahmenvertragPosVorgaengeSet>
    {
        public RahmenvertragPosVorgaengeFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// ravPosId and vorPosId are both int, so swapping them compiles. For example, (3, 7) and
        /// (7, 3) address different records. The same order holds for GetItem and Delete.
        /// </summary>
        public RahmenvertragPosVorgaengeItem Create(int ravPosId, int vorPosId, short mandant)
        {
            return RahmenvertragPosVorgaengeItem.Create(this.Adapter, ravPosId, vorPosId, mandant);
        }


        /// <summary>
        /// Fixes uncommittedSnapshot to false.
        /// </summary>
        public RahmenvertragPosVorgaengeItem GetItem(int ravPosId, int vorPosId, short mandant)
        {
            return RahmenvertragPosVorgaengeItem.Fetch(this.Adapter, ravPosId, vorPosId, mandant, false);
        }

        public RahmenvertragPosVorgaengeItem GetItem(int ravPosId, int vorPosId, short mandant, bool uncommittedSnapshot)
        {
            return RahmenvertragPosVorgaengeItem.Fetch(this.Adapter, ravPosId, vorPosId, mandant,
                uncommittedSnapshot);
        }


        public bool Delete(int ravPosId, int vorPosId, short mandant)
        {
            return RahmenvertragPosVorgaengeItem.Delete(this.Adapter, ravPosId, vorPosId, mandant);
        }

        /// <summary>
        /// Lists every record of the mandant without a snapshot.
        /// </summary>
        public RahmenvertragPosVorgaengeSet GetList(short mandant)
        {
            return RahmenvertragPosVorgaengeSet.Fetch(this.Adapter, mandant, false);
        }
        
        public RahmenvertragPosVorgaengeSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return RahmenvertragPosVorgaengeSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
