/*
 * Delegates SachkontenJournale operations to SachkontenJournaleItem and SachkontenJournaleSet,
 * passing the inherited Adapter. A record is keyed by saKto, mandant and journal. Lists go by
 * mandant, or by saKto plus mandant.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class SachkontenJournaleFactory : EntityFactory<SachkontenJournaleItem, SachkontenJournaleSet>
    {
        public SachkontenJournaleFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// mandant and journal are both short, so swapping them compiles. For example, (1, 5) and
        /// (5, 1) address different records. Keep the same order in GetItem and Delete.
        /// </summary>
        public SachkontenJournaleItem Create(string saKto, short mandant, short journal)
        {
            return SachkontenJournaleItem.Create(this.Adapter, saKto, mandant, journal);
        }


        /// <summary>
        /// Fixes uncommittedSnapshot to false.
        /// </summary>
        public SachkontenJournaleItem GetItem(string saKto, short mandant, short journal)
        {
            return SachkontenJournaleItem.Fetch(this.Adapter, saKto, mandant, journal, false);
        }

        public SachkontenJournaleItem GetItem(string saKto, short mandant, short journal, bool uncommittedSnapshot)
        {
            return SachkontenJournaleItem.Fetch(this.Adapter, saKto, mandant, journal, uncommittedSnapshot);
        }


        public bool Delete(string saKto, short mandant, short journal)
        {
            return SachkontenJournaleItem.Delete(this.Adapter, saKto, mandant, journal);
        }

        public SachkontenJournaleSet GetList(short mandant)
        {
            return SachkontenJournaleSet.Fetch(this.Adapter, mandant, false);
        }
        
        public SachkontenJournaleSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return SachkontenJournaleSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Unlike the other list overloads, saKto comes before mandant here. A string first
        /// argument is what selects this overload.
        /// </summary>
        public SachkontenJournaleSet GetList(string saKto, short mandant, bool uncommittedSnapshot)
        {
            return SachkontenJournaleSet.Fetch(this.Adapter, saKto, mandant, uncommittedSnapshot);
        }
    }
}
