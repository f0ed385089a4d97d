/*
 * Wraps the static members of ProjekteSchritteItem and ProjekteSchritteSet so callers work through
 * one object bound to an adapter. Each method passes the inherited Adapter and its arguments
 * through unchanged and returns whatever the item or set type returns. Items are addressed by
 * projektnummer, mandant and iD, in that order. Lists are addressed by mandant, optionally
 * narrowed by projektnummer.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class ProjekteSchritteFactory : EntityFactory<ProjekteSchritteItem, ProjekteSchritteSet>
    {
        public ProjekteSchritteFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// The caller chooses iD; the factory neither computes nor checks it.
        /// </summary>
        public ProjekteSchritteItem Create(string projektnummer, short mandant, int iD)
        {
            return ProjekteSchritteItem.Create(this.Adapter, projektnummer, mandant, iD);
        }


        /// <summary>
        /// Fixes uncommittedSnapshot to false and otherwise behaves like the overload below it.
        /// </summary>
        public ProjekteSchritteItem GetItem(string projektnummer, short mandant, int iD)
        {
            return ProjekteSchritteItem.Fetch(this.Adapter, projektnummer, mandant, iD, false);
        }

        public ProjekteSchritteItem GetItem(string projektnummer, short mandant, int iD, bool uncommittedSnapshot)
        {
            return ProjekteSchritteItem.Fetch(this.Adapter, projektnummer, mandant, iD, uncommittedSnapshot);
        }


        public bool Delete(string projektnummer, short mandant, int iD)
        {
            return ProjekteSchritteItem.Delete(this.Adapter, projektnummer, mandant, iD);
        }

        public ProjekteSchritteSet GetList(short mandant)
        {
            return ProjekteSchritteSet.Fetch(this.Adapter, mandant, false);
        }
        
        public ProjekteSchritteSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return ProjekteSchritteSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// The optional projektnummer filter comes after mandant. This is the reverse of the item
        /// methods, where projektnummer leads.
        /// </summary>
        public ProjekteSchritteSet GetList(short mandant, string projektnummer, bool uncommittedSnapshot)
        {
            return ProjekteSchritteSet.Fetch(this.Adapter, mandant, projektnummer, uncommittedSnapshot);
        }
    }
}
