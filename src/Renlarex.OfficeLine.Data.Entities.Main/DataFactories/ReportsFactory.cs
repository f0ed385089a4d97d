/*
 * Delegates Reports operations to ReportsItem and ReportsSet, each call carrying the inherited
 * Adapter. A record is identified by report, field, applikation and mandant. Lists filter by
 * mandant only.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class ReportsFactory : EntityFactory<ReportsItem, ReportsSet>
    {
        public ReportsFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// The first three key parts are strings, so any reordering among report, field and
        /// applikation compiles and addresses a different record. Keep this order in GetItem and
        /// Delete too.
        /// </summary>
        public ReportsItem Create(string report, string field, string applikation, short mandant)
        {
            return ReportsItem.Create(this.Adapter, report, field, applikation, mandant);
        }


        /// <summary>
        /// Fixes the snapshot flag to false.
        /// </summary>
        public ReportsItem GetItem(string report, string field, string applikation, short mandant)
        {
            return ReportsItem.Fetch(this.Adapter, report, field, applikation, mandant, false);
        }

        public ReportsItem GetItem(string report, string field, string applikation, short mandant, bool uncommittedSnapshot)
        {
            return ReportsItem.Fetch(this.Adapter, report, field, applikation, mandant, uncommittedSnapshot);
        }


        public bool Delete(string report, string field, string applikation, short mandant)
        {
            return ReportsItem.Delete(this.Adapter, report, field, applikation, mandant);
        }

        /// <summary>
        /// Returns the full set for one mandant.
        /// </summary>
        public ReportsSet GetList(short mandant)
        {
            return ReportsSet.Fetch(this.Adapter, mandant, false);
        }
        
        public ReportsSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return ReportsSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
