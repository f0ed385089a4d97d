/*
 * Maps create, fetch, delete and list calls for USysReportsItem records onto static members of
 * USysReportsItem and USysReportsSet, passing along the Adapter held by the EntityFactory base.
 * Records are addressed by four values, applikation, option, report and field. Every single-record
 * method passes them in that order.
 */
namespace Renlarex.OfficeLine.Data.Entities.Application.DataFactories {
    using Renlarex.OfficeLine.Data.Entities.Application;

    public class USysReportsFactory : EntityFactory<USysReportsItem, USysReportsSet> {
        public USysReportsFactory(IEntityAdapter adapter) : base(adapter) { }

        public USysReportsItem Create(string applikation, int option, string report, string field) {
            return USysReportsItem.Create(Adapter, applikation, option, report, field);
        }

        public USysReportsItem GetItem(string applikation, int option, string report, string field) {
            // Delegates with uncommittedSnapshot false, the same value that GetList() passes.
            return USysReportsItem.Fetch(Adapter, applikation, option, report, field, false);
        }

        public USysReportsItem GetItem(string applikation, int option, string report, string field, bool uncommittedSnapshot) {
            return USysReportsItem.Fetch(Adapter, applikation, option, report, field, uncommittedSnapshot);
        }

        public bool Delete(string applikation, int option, string report, string field) {
            // The bool is USysReportsItem.Delete's result, passed through as is.
            return USysReportsItem.Delete(Adapter, applikation, option, report, field);
        }

        public USysReportsSet GetList() {
            return USysReportsSet.Fetch(Adapter, false);
        }

        public USysReportsSet GetList(bool uncommittedSnapshot) {
            return USysReportsSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }
}
