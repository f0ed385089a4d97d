/*
 * Delegates SepaLsMandatVerwendung operations to SepaLsMandatVerwendungItem and
 * SepaLsMandatVerwendungSet, each call carrying the inherited Adapter. Items are keyed by id and
 * mandant. Lists cover a mandant, optionally narrowed by mandatId.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class SepaLsMandatVerwendungFactory : EntityFactory<SepaLsMandatVerwendungItem, SepaLsMandatVerwendungSet>
    {
        public SepaLsMandatVerwendungFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// The caller supplies id; no generation or check happens in this factory.
        /// </summary>
        public SepaLsMandatVerwendungItem Create(int id, short mandant)
        {
            return SepaLsMandatVerwendungItem.Create(this.Adapter, id, mandant);
        }


        /// <summary>
        /// Calls Fetch with the snapshot flag false.
        /// </summary>
        public SepaLsMandatVerwendungItem GetItem(int id, short mandant)
        {
            return SepaLsMandatVerwendungItem.Fetch(this.Adapter, id, mandant, false);
        }

        public SepaLsMandatVerwendungItem GetItem(int id, short mandant, bool uncommittedSnapshot)
        {
            return SepaLsMandatVerwendungItem.Fetch(this.Adapter, id, mandant, uncommittedSnapshot);
        }


        public bool Delete(int id, short mandant)
        {
            return SepaLsMandatVerwendungItem.Delete(this.Adapter, id, mandant);
        }

        public SepaLsMandatVerwendungSet GetList(short mandant)
        {
            return SepaLsMandatVerwendungSet.Fetch(this.Adapter, mandant, false);
        }
        
        public SepaLsMandatVerwendungSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return SepaLsMandatVerwendungSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Shares its argument types with GetItem(id, mandant, flag), but it filters by mandatId
        /// and returns a set. Passing an item id here would filter by that value as a mandatId
        /// instead.
        /// </summary>
        public SepaLsMandatVerwendungSet GetList(int mandatId, short mandant, bool uncommittedSnapshot)
        {
            return SepaLsMandatVerwendungSet.Fetch(this.Adapter, mandatId, mandant, uncommittedSnapshot);
        }
    }
}
