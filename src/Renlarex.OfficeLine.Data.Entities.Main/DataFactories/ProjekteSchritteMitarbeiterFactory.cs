/*
 * Forwards creation, lookup, deletion and listing of ProjekteSchritteMitarbeiter records to static
 * members of ProjekteSchritteMitarbeiterItem and ProjekteSchritteMitarbeiterSet. Every call passes
 * the Adapter from EntityFactory first and the caller's values after it, in the order received.
 * The four-part item key is projektnummer, mandant, schrittID and mitarbeiternummer. Lists can
 * cover a whole mandant or a single step.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class ProjekteSchritteMitarbeiterFactory : EntityFactory<ProjekteSchritteMitarbeiterItem, ProjekteSchritteMitarbeiterSet>
    {
        public ProjekteSchritteMitarbeiterFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Both ends of the key are strings, so swapping projektnummer and mitarbeiternummer still
        /// compiles and silently addresses a different record. The same holds for GetItem and
        /// Delete.
        /// </summary>
        public ProjekteSchritteMitarbeiterItem Create(string projektnummer, short mandant, int schrittID,
            string mitarbeiternummer)
        {
            return ProjekteSchritteMitarbeiterItem.Create(this.Adapter, projektnummer, mandant, schrittID,
                mitarbeiternummer);
        }


        /// <summary>
        /// Supplies false for uncommittedSnapshot; the explicit overload below passes the caller's
        /// flag instead.
        /// </summary>
        public ProjekteSchritteMitarbeiterItem GetItem(string projektnummer, short mandant, int schrittID,
            string mitarbeiternummer)
        {
            return ProjekteSchritteMitarbeiterItem.Fetch(this.Adapter, projektnummer, mandant, schrittID,
                mitarbeiternummer, false);
        }

        public ProjekteSchritteMitarbeiterItem GetItem(string projektnummer, short mandant, int schrittID,
            string mitarbeiternummer, bool uncommittedSnapshot)
        {
            return ProjekteSchritteMitarbeiterItem.Fetch(this.Adapter, projektnummer, mandant, schrittID,
                mitarbeiternummer, uncommittedSnapshot);
        }


        public bool Delete(string projektnummer, short mandant, int schrittID, string mitarbeiternummer)
        {
            return ProjekteSchritteMitarbeiterItem.Delete(this.Adapter, projektnummer, mandant, schrittID,
                mitarbeiternummer);
        }

        public ProjekteSchritteMitarbeiterSet GetList(short mandant)
        {
            return ProjekteSchritteMitarbeiterSet.Fetch(this.Adapter, mandant, false);
        }
        
        public ProjekteSchritteMitarbeiterSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return ProjekteSchritteMitarbeiterSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Unlike the other GetList overloads, this one starts with projektnummer rather than
        /// mandant, and needs schrittID to narrow the list to one step. It has no counterpart that
        /// omits the flag.
        /// </summary>
        public ProjekteSchritteMitarbeiterSet GetList(string projektnummer, short mandant, int schrittID,
            bool uncommittedSnapshot)
        {
            return ProjekteSchritteMitarbeiterSet.Fetch(this.Adapter, projektnummer, mandant, schrittID,
                uncommittedSnapshot);
        }
    }
}
