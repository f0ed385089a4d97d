/*
 * Delegates Provisionssaetze operations to ProvisionssaetzeItem and ProvisionssaetzeSet, passing
 * the Adapter from the base class on every call. Reading and deleting need mandant and iD. Lists
 * go by mandant, or by mandant plus a provisionsgruppe string.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class ProvisionssaetzeFactory : EntityFactory<ProvisionssaetzeItem, ProvisionssaetzeSet>
    {
        public ProvisionssaetzeFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Only mandant is passed on creation, while GetItem and Delete need an iD as well. This
        /// factory neither supplies nor returns that iD; it comes from whatever
        /// ProvisionssaetzeItem.Create produces.
        /// </summary>
        public ProvisionssaetzeItem Create(short mandant)
        {
            return ProvisionssaetzeItem.Create(this.Adapter, mandant);
        }


        /// <summary>
        /// Calls Fetch with uncommittedSnapshot false.
        /// </summary>
        public ProvisionssaetzeItem GetItem(short mandant, int iD)
        {
            return ProvisionssaetzeItem.Fetch(this.Adapter, mandant, iD, false);
        }

        public ProvisionssaetzeItem GetItem(short mandant, int iD, bool uncommittedSnapshot)
        {
            return ProvisionssaetzeItem.Fetch(this.Adapter, mandant, iD, uncommittedSnapshot);
        }


        public bool Delete(short mandant, int iD)
        {
            return ProvisionssaetzeItem.Delete(this.Adapter, mandant, iD);
        }

        public ProvisionssaetzeSet GetList(short mandant)
        {
            return ProvisionssaetzeSet.Fetch(this.Adapter, mandant, false);
        }
        
        public ProvisionssaetzeSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return ProvisionssaetzeSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Narrows the set by provisionsgruppe after mandant, and requires the caller to state the
        /// snapshot flag explicitly.
        /// </summary>
        public ProvisionssaetzeSet GetList(short mandant, string provisionsgruppe, bool uncommittedSnapshot)
        {
            return ProvisionssaetzeSet.Fetch(this.Adapter, mandant, provisionsgruppe, uncommittedSnapshot);
        }
    }
}
