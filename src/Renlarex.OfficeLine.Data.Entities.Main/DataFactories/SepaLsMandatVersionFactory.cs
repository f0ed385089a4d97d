/*
 * Forwards SepaLsMandatVersion operations to SepaLsMandatVersionItem and SepaLsMandatVersionSet,
 * passing the Adapter from EntityFactory. A single version is keyed by id and mandant. Lists go by
 * mandant, or by mandatId plus mandant.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class SepaLsMandatVersionFactory : EntityFactory<SepaLsMandatVersionItem, SepaLsMandatVersionSet>
    {
        public SepaLsMandatVersionFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// id is taken from the caller; nothing here allocates it.
        /// </summary>
        public SepaLsMandatVersionItem Create(int id, short mandant)
        {
            return SepaLsMandatVersionItem.Create(this.Adapter, id, mandant);
        }


        /// <summary>
        /// Fixes uncommittedSnapshot to false.
        /// </summary>
        public SepaLsMandatVersionItem GetItem(int id, short mandant)
        {
            return SepaLsMandatVersionItem.Fetch(this.Adapter, id, mandant, false);
        }

        public SepaLsMandatVersionItem GetItem(int id, short mandant, bool uncommittedSnapshot)
        {
            return SepaLsMandatVersionItem.Fetch(this.Adapter, id, mandant, uncommittedSnapshot);
        }


        public bool Delete(int id, short mandant)
        {
            return SepaLsMandatVersionItem.Delete(this.Adapter, id, mandant);
        }

        public SepaLsMandatVersionSet GetList(short mandant)
        {
            return SepaLsMandatVersionSet.Fetch(this.Adapter, mandant, false);
        }
        
        public SepaLsMandatVersionSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return SepaLsMandatVersionSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Looks like GetItem(id, mandant, flag), but it filters the set by mandatId and returns a
        /// set instead of one item. The method name, not the argument types, tells the two apart.
        /// </summary>
        public SepaLsMandatVersionSet GetList(int mandatId, short mandant, bool uncommittedSnapshot)
        {
            return SepaLsMandatVersionSet.Fetch(this.Adapter, mandatId, mandant, uncommittedSnapshot);
        }
    }
}
