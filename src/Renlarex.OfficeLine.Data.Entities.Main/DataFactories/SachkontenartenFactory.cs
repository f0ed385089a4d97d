/*
 * Routes Sachkontenarten operations to static members of SachkontenartenItem and
 * SachkontenartenSet with the inherited Adapter. Unlike most sibling factories, no call takes a
 * mandant. Records are keyed only by the kontengruppe string, and GetList returns the whole set.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class SachkontenartenFactory : EntityFactory<SachkontenartenItem, SachkontenartenSet>
    {
        public SachkontenartenFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// The kontengruppe value is passed through as given.
        /// </summary>
        public SachkontenartenItem Create(string kontengruppe)
        {
            return SachkontenartenItem.Create(this.Adapter, kontengruppe);
        }


        /// <summary>
        /// Calls Fetch with uncommittedSnapshot false.
        /// </summary>
        public SachkontenartenItem GetItem(string kontengruppe)
        {
            return SachkontenartenItem.Fetch(this.Adapter, kontengruppe, false);
        }

        public SachkontenartenItem GetItem(string kontengruppe, bool uncommittedSnapshot)
        {
            return SachkontenartenItem.Fetch(this.Adapter, kontengruppe, uncommittedSnapshot);
        }


        public bool Delete(string kontengruppe)
        {
            return SachkontenartenItem.Delete(this.Adapter, kontengruppe);
        }

        /// <summary>
        /// Takes no filter at all, so the set covers every record the adapter can reach for this
        /// type.
        /// </summary>
        public SachkontenartenSet GetList()
        {
            return SachkontenartenSet.Fetch(this.Adapter, false);
        }
        
        public SachkontenartenSet GetList(bool uncommittedSnapshot)
        {
            return SachkontenartenSet.Fetch(this.Adapter, uncommittedSnapshot);
        }
    }
}
