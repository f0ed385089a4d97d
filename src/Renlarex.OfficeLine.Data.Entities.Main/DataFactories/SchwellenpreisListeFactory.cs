/*
 * Delegates SchwellenpreisListe operations to SchwellenpreisListeItem and SchwellenpreisListeSet,
 * passing the inherited Adapter. Records are keyed by tANAutoIncr alone, and no method takes a
 * mandant, so GetList has no filter.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class SchwellenpreisListeFactory : EntityFactory<SchwellenpreisListeItem, SchwellenpreisListeSet>
    {
        public SchwellenpreisListeFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// tANAutoIncr is taken from the caller and passed on unchanged; the factory does not
        /// produce the value itself.
        /// </summary>
        public SchwellenpreisListeItem Create(int tANAutoIncr)
        {
            return SchwellenpreisListeItem.Create(this.Adapter, tANAutoIncr);
        }


        /// <summary>
        /// Calls Fetch with uncommittedSnapshot false.
        /// </summary>
        public SchwellenpreisListeItem GetItem(int tANAutoIncr)
        {
            return SchwellenpreisListeItem.Fetch(this.Adapter, tANAutoIncr, false);
        }

        public SchwellenpreisListeItem GetItem(int tANAutoIncr, bool uncommittedSnapshot)
        {
            return SchwellenpreisListeItem.Fetch(this.Adapter, tANAutoIncr, uncommittedSnapshot);
        }


        public bool Delete(int tANAutoIncr)
        {
            return SchwellenpreisListeItem.Delete(this.Adapter, tANAutoIncr);
        }

        /// <summary>
        /// Lists the whole set without a filter or snapshot.
        /// </summary>
        public SchwellenpreisListeSet GetList()
        {
            return SchwellenpreisListeSet.Fetch(this.Adapter, false);
        }
        
        public SchwellenpreisListeSet GetList(bool uncommittedSnapshot)
        {
            return SchwellenpreisListeSet.Fetch(this.Adapter, uncommittedSnapshot);
        }
    }
}
