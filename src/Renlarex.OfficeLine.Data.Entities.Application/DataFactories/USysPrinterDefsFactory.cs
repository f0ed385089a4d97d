/*
 * Wraps the static Create, Fetch and Delete members of USysPrinterDefsItem, and the Fetch of
 * USysPrinterDefsSet, for records keyed by bericht and country. Each call hands over the Adapter
 * given to the EntityFactory base at construction. The factory holds no other state, so its
 * methods can be called in any order.
 */
namespace Renlarex.OfficeLine.Data.Entities.Application.DataFactories {
    using Renlarex.OfficeLine.Data.Entities.Application;

    public class USysPrinterDefsFactory : EntityFactory<USysPrinterDefsItem, USysPrinterDefsSet> {
        public USysPrinterDefsFactory(IEntityAdapter adapter) : base(adapter) { }

        public USysPrinterDefsItem Create(string bericht, short country) {
            return USysPrinterDefsItem.Create(Adapter, bericht, country);
        }

        public USysPrinterDefsItem GetItem(string bericht, short country) {
            return USysPrinterDefsItem.Fetch(Adapter, bericht, country, false);
        }

        public USysPrinterDefsItem GetItem(string bericht, short country, bool uncommittedSnapshot) {
            return USysPrinterDefsItem.Fetch(Adapter, bericht, country, uncommittedSnapshot);
        }

        public bool Delete(string bericht, short country) {
            return USysPrinterDefsItem.Delete(Adapter, bericht, country);
        }

        public USysPrinterDefsSet GetList() {
            // Always asks for the list with uncommittedSnapshot false.
            return USysPrinterDefsSet.Fetch(Adapter, false);
        }

        public USysPrinterDefsSet GetList(bool uncommittedSnapshot) {
            return USysPrinterDefsSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }
}
