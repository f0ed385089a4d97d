/*
 * Forwards create, fetch, delete and list requests for USysRegistryItem records to static members
 * of the item and USysRegistrySet types. A record's key is the three values token, property and
 * country. Only the Adapter passed to the EntityFactory base is shared between calls.
 */
namespace Renlarex.OfficeLine.Data.Entities.Application.DataFactories {
    using Renlarex.OfficeLine.Data.Entities.Application;

    public class USysRegistryFactory : EntityFactory<USysRegistryItem, USysRegistrySet> {
        public USysRegistryFactory(IEntityAdapter adapter) : base(adapter) { }

        public USysRegistryItem Create(string token, string property, short country) {
            return USysRegistryItem.Create(Adapter, token, property, country);
        }

        public USysRegistryItem GetItem(string token, string property, short country) {
            // Fixed to uncommittedSnapshot false; callers needing the other mode use the overload
            // below.
            return USysRegistryItem.Fetch(Adapter, token, property, country, false);
        }

        public USysRegistryItem GetItem(string token, string property, short country, bool uncommittedSnapshot) {
            return USysRegistryItem.Fetch(Adapter, token, property, country, uncommittedSnapshot);
        }

        public bool Delete(string token, string property, short country) {
            return USysRegistryItem.Delete(Adapter, token, property, country);
        }

        public USysRegistrySet GetList() {
            // Equivalent to GetList(false).
            return USysRegistrySet.Fetch(Adapter, false);
        }

        public USysRegistrySet GetList(bool uncommittedSnapshot) {
            return USysRegistrySet.Fetch(Adapter, uncommittedSnapshot);
        }
    }
}
