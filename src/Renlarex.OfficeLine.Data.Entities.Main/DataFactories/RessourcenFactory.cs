/*
 * Routes Ressourcen operations to static members of RessourcenItem and RessourcenSet, passing the
 * inherited Adapter. Resources are keyed by the nummer string plus mandant, and listed per
 * mandant.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class RessourcenFactory : EntityFactory<RessourcenItem, RessourcenSet>
    {
        public RessourcenFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// nummer is used as given; the factory does not generate or check it.
        /// </summary>
        public RessourcenItem Create(string nummer, short mandant)
        {
            return RessourcenItem.Create(this.Adapter, nummer, mandant);
        }


        /// <summary>
        /// Calls Fetch with uncommittedSnapshot false.
        /// </summary>
        public RessourcenItem GetItem(string nummer, short mandant)
        {
            return RessourcenItem.Fetch(this.Adapter, nummer, mandant, false);
        }

        public RessourcenItem GetItem(string nummer, short mandant, bool uncommittedSnapshot)
        {
            return RessourcenItem.Fetch(this.Adapter, nummer, mandant, uncommittedSnapshot);
        }


        public bool Delete(string nummer, short mandant)
        {
            return RessourcenItem.Delete(this.Adapter, nummer, mandant);
        }

        /// <summary>
        /// Lists every resource of the mandant without a snapshot.
        /// </summary>
        public RessourcenSet GetList(short mandant)
        {
            return RessourcenSet.Fetch(this.Adapter, mandant, false);
        }
        
        public RessourcenSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return RessourcenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
