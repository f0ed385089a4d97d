/*
 * Routes SepaLsMandat operations to static members of SepaLsMandatItem and SepaLsMandatSet, each
 * call receiving the inherited Adapter. Records are keyed by id and mandant, and lists go by
 * mandant only.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class SepaLsMandatFactory : EntityFactory<SepaLsMandatItem, SepaLsMandatSet>
    {
        public SepaLsMandatFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// The caller supplies id; the factory does not generate it.
        /// </summary>
        public SepaLsMandatItem Create(int id, short mandant)
        {
            return SepaLsMandatItem.Create(this.Adapter, id, mandant);
        }


        /// <summary>
        /// Calls Fetch with the snapshot flag false.
        /// </summary>
        public SepaLsMandatItem GetItem(int id, short mandant)
        {
            return SepaLsMandatItem.Fetch(this.Adapter, id, mandant, false);
        }

        public SepaLsMandatItem GetItem(int id, short mandant, bool uncommittedSnapshot)
        {
            return SepaLsMandatItem.Fetch(this.Adapter, id, mandant, uncommittedSnapshot);
        }


        public bool Delete(int id, short mandant)
        {
            return SepaLsMandatItem.Delete(this.Adapter, id, mandant);
        }

        /// <summary>
        /// Returns every record of the mandant without a snapshot.
        /// </summary>
        public SepaLsMandatSet GetList(short mandant)
        {
            return SepaLsMandatSet.Fetch(this.Adapter, mandant, false);
        }
        
        public SepaLsMandatSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return SepaLsMandatSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
