/*
 * Gives callers a single entry point for ProjekteMitarbeiter records. Every method forwards
 * straight to a static Create, Fetch or Delete on ProjekteMitarbeiterItem, or to a static Fetch on
 * ProjekteMitarbeiterSet. Each call hands over the Adapter inherited from EntityFactory along with
 * the caller's key values, unchanged. The factory keeps no state of its own beyond what the base
 * constructor receives. What a missing row or a failed delete yields is therefore decided by the
 * item and set types, not here.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class ProjekteMitarbeiterFactory : EntityFactory<ProjekteMitarbeiterItem, ProjekteMitarbeiterSet>
    {
        public ProjekteMitarbeiterFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        public ProjekteMitarbeiterItem Create(string projektnummer, string mitarbeiternummer, short mandant)
        {
            return ProjekteMitarbeiterItem.Create(this.Adapter, projektnummer, mitarbeiternummer, mandant);
        }


        /// <summary>
        /// Gives the same result as the next overload called with uncommittedSnapshot false. Both
        /// go directly to ProjekteMitarbeiterItem.Fetch.
        /// </summary>
        public ProjekteMitarbeiterItem GetItem(string projektnummer, string mitarbeiternummer, short mandant)
        {
            return ProjekteMitarbeiterItem.Fetch(this.Adapter, projektnummer, mitarbeiternummer, mandant, false);
        }

        public ProjekteMitarbeiterItem GetItem(string projektnummer, string mitarbeiternummer, short mandant, bool uncommittedSnapshot)
        {
            return ProjekteMitarbeiterItem.Fetch(this.Adapter, projektnummer, mitarbeiternummer, mandant, uncommittedSnapshot);
        }


        public bool Delete(string projektnummer, string mitarbeiternummer, short mandant)
        {
            return ProjekteMitarbeiterItem.Delete(this.Adapter, projektnummer, mitarbeiternummer, mandant);
        }

        public ProjekteMitarbeiterSet GetList(short mandant)
        {
            return ProjekteMitarbeiterSet.Fetch(this.Adapter, mandant, false);
        }
        
        public ProjekteMitarbeiterSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return ProjekteMitarbeiterSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// The order differs from the item methods: mandant comes first here and projektnummer
        /// second, while GetItem and Delete take both numbers before mandant. A call written by
        /// analogy with GetItem would not compile, because a string would land in the short slot.
        /// </summary>
        public ProjekteMitarbeiterSet GetList(short mandant, string projektnummer, bool uncommittedSnapshot)
        {
            return ProjekteMitarbeiterSet.Fetch(this.Adapter, mandant, projektnummer, uncommittedSnapshot);
        }
    }
}
