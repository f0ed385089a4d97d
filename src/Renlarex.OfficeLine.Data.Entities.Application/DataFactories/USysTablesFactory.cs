/*
 * Gives create, fetch, delete and list access to USysTablesItem records keyed by one table string.
 * Each method is a single forward to a static member of USysTablesItem or USysTablesSet, carrying
 * the Adapter that the EntityFactory base stores.
 */
namespace Renlarex.OfficeLine.Data.Entities.Application.DataFactories {
    using Renlarex.OfficeLine.Data.Entities.Application;

    public class USysTablesFactory : EntityFactory<USysTablesItem, USysTablesSet> {
        public USysTablesFactory(IEntityAdapter adapter) : base(adapter) { }

        public USysTablesItem Create(string table) {
            return USysTablesItem.Create(Adapter, table);
        }

        public USysTablesItem GetItem(string table) {
            // Fixed to uncommittedSnapshot false.
            return USysTablesItem.Fetch(Adapter, table, false);
        }

        public USysTablesItem GetItem(string table, bool uncommittedSnapshot) {
            return USysTablesItem.Fetch(Adapter, table, uncommittedSnapshot);
        }

        public bool Delete(string table) {
            // Reports whatever USysTablesItem.Delete returns.
            return USysTablesItem.Delete(Adapter, table);
        }

        public USysTablesSet GetList() {
            return USysTablesSet.Fetch(Adapter, false);
        }

        public USysTablesSet GetList(bool uncommittedSnapshot) {
            return USysTablesSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }
}
