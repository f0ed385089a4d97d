/*
 * Provides create, fetch, delete and list operations for USysRibbonStringsItem records keyed by a
 * single controlID string. Each operation is one call to a static member of the item or
 * USysRibbonStringsSet type. The constructor's adapter, stored by the EntityFactory base, is the
 * only state and goes with every call.
 */
namespace Renlarex.OfficeLine.Data.Entities.Application.DataFactories {
    using Renlarex.OfficeLine.Data.Entities.Application;

    public class USysRibbonStringsFactory : EntityFactory<USysRibbonStringsItem, USysRibbonStringsSet> {
        public USysRibbonStringsFactory(IEntityAdapter adapter) : base(adapter) { }

        public USysRibbonStringsItem Create(string controlID) {
            return USysRibbonStringsItem.Create(Adapter, controlID);
        }

        public USysRibbonStringsItem GetItem(string controlID) {
            // Uses false for uncommittedSnapshot.
            return USysRibbonStringsItem.Fetch(Adapter, controlID, false);
        }

        public USysRibbonStringsItem GetItem(string controlID, bool uncommittedSnapshot) {
            return USysRibbonStringsItem.Fetch(Adapter, controlID, uncommittedSnapshot);
        }

        public bool Delete(string controlID) {
            return USysRibbonStringsItem.Delete(Adapter, controlID);
        }

        public USysRibbonStringsSet GetList() {
            return USysRibbonStringsSet.Fetch(Adapter, false);
        }

        public USysRibbonStringsSet GetList(bool uncommittedSnapshot) {
            return USysRibbonStringsSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }
}
