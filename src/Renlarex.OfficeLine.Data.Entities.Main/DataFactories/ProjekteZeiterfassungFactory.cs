/*
 * Routes ProjekteZeiterfassung operations to static members of ProjekteZeiterfassungItem and
 * ProjekteZeiterfassungSet, passing along the Adapter held by the EntityFactory base. Single
 * records are keyed by iD followed by mandant. Lists take mandant first and can be narrowed by
 * projektnummer. Nothing is cached or validated here.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class ProjekteZeiterfassungFactory : EntityFactory<ProjekteZeiterfassungItem, ProjekteZeiterfassungSet>
    {
        public ProjekteZeiterfassungFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Key order is iD then mandant. Both are integral, so passing them the other way round can
        /// still compile when the values are literals or variables that convert implicitly.
        /// </summary>
        public ProjekteZeiterfassungItem Create(int iD, short mandant)
        {
            return ProjekteZeiterfassungItem.Create(this.Adapter, iD, mandant);
        }


        /// <summary>
        /// Equivalent to calling the next overload with uncommittedSnapshot false.
        /// </summary>
        public ProjekteZeiterfassungItem GetItem(int iD, short mandant)
        {
            return ProjekteZeiterfassungItem.Fetch(this.Adapter, iD, mandant, false);
        }

        public ProjekteZeiterfassungItem GetItem(int iD, short mandant, bool uncommittedSnapshot)
        {
            return ProjekteZeiterfassungItem.Fetch(this.Adapter, iD, mandant, uncommittedSnapshot);
        }


        public bool Delete(int iD, short mandant)
        {
            return ProjekteZeiterfassungItem.Delete(this.Adapter, iD, mandant);
        }

        public ProjekteZeiterfassungSet GetList(short mandant)
        {
            return ProjekteZeiterfassungSet.Fetch(this.Adapter, mandant, false);
        }
        
        public ProjekteZeiterfassungSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return ProjekteZeiterfassungSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Adds projektnummer as a filter after mandant and requires the caller to state the
        /// snapshot flag explicitly.
        /// </summary>
        public ProjekteZeiterfassungSet GetList(short mandant, string projektnummer, bool uncommittedSnapshot)
        {
            return ProjekteZeiterfassungSet.Fetch(this.Adapter, mandant, projektnummer, uncommittedSnapshot);
        }
    }
}
