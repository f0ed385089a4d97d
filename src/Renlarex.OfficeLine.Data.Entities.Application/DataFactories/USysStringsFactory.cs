/*
 * Forwards create, fetch, delete and list requests for USysStringsItem records, keyed by resource
 * and iD, to static members of USysStringsItem and USysStringsSet. The Adapter from the
 * EntityFactory base goes with every call, and the factory keeps nothing else.
 */
namespace Renlarex.OfficeLine.Data.Entities.Application.DataFactories {
    using Renlarex.OfficeLine.Data.Entities.Application;

    public class USysStringsFactory : EntityFactory<USysStringsItem, USysStringsSet> {
        public USysStringsFactory(IEntityAdapter adapter) : base(adapter) { }

        public USysStringsItem Create(string resource, int iD) {
            return USysStringsItem.Create(Adapter, resource, iD);
        }

        public USysStringsItem GetItem(string resource, int iD) {
            // Same as the overload below called with uncommittedSnapshot false.
            return USysStringsItem.Fetch(Adapter, resource, iD, false);
        }

        public USysStringsItem GetItem(string resource, int iD, bool uncommittedSnapshot) {
            return USysStringsItem.Fetch(Adapter, resource, iD, uncommittedSnapshot);
        }

        public bool Delete(string resource, int iD) {
            return USysStringsItem.Delete(Adapter, resource, iD);
        }

        public USysStringsSet GetList() {
            // Same as GetList(false).
            return USysStringsSet.Fetch(Adapter, false);
        }

        public USysStringsSet GetList(bool uncommittedSnapshot) {
            return USysStringsSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }
}
