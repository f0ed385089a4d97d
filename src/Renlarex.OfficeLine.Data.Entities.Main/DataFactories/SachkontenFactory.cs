/*
 * Forwards Sachkonten operations to SachkontenItem and SachkontenSet, each call carrying the
 * Adapter from EntityFactory. An account is addressed by the saKto string and mandant. Lists cover
 * one mandant with no further filter here.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class SachkontenFactory : EntityFactory<SachkontenItem, SachkontenSet>
    {
        public SachkontenFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// saKto is passed through unchanged; no formatting or padding happens at this level.
        /// </summary>
        public SachkontenItem Create(string saKto, short mandant)
        {
            return SachkontenItem.Create(this.Adapter, saKto, mandant);
        }


        /// <summary>
        /// Calls Fetch with the snapshot flag false.
        /// </summary>
        public SachkontenItem GetItem(string saKto, short mandant)
        {
            return SachkontenItem.Fetch(this.Adapter, saKto, mandant, false);
        }

        public SachkontenItem GetItem(string saKto, short mandant, bool uncommittedSnapshot)
        {
            return SachkontenItem.Fetch(this.Adapter, saKto, mandant, uncommittedSnapshot);
        }


        public bool Delete(string saKto, short mandant)
        {
            return SachkontenItem.Delete(this.Adapter, saKto, mandant);
        }

        /// <summary>
        /// Returns all accounts for the mandant.
        /// </summary>
        public SachkontenSet GetList(short mandant)
        {
            return SachkontenSet.Fetch(this.Adapter, mandant, false);
        }
        
        public SachkontenSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return SachkontenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
