/*
 * Wraps the static Create, Fetch and Delete of USysXMLDataExchangeItem, and the list Fetch of
 * USysXMLDataExchangeSet, for records keyed by group and tableID. Each method passes the Adapter
 * handed to the EntityFactory base in the constructor. That adapter is the only state the factory
 * holds.
 */
namespace Renlarex.OfficeLine.Data.Entities.Application.DataFactories {
    using Renlarex.OfficeLine.Data.Entities.Application;

    public class USysXMLDataExchangeFactory : EntityFactory<USysXMLDataExchangeItem, USysXMLDataExchangeSet> {
        public USysXMLDataExchangeFactory(IEntityAdapter adapter) : base(adapter) { }

        public USysXMLDataExchangeItem Create(string group, int tableID) {
            return USysXMLDataExchangeItem.Create(Adapter, group, tableID);
        }

        public USysXMLDataExchangeItem GetItem(string group, int tableID) {
            // Delegates with uncommittedSnapshot false.
            return USysXMLDataExchangeItem.Fetch(Adapter, group, tableID, false);
        }

        public USysXMLDataExchangeItem GetItem(string group, int tableID, bool uncommittedSnapshot) {
            return USysXMLDataExchangeItem.Fetch(Adapter, group, tableID, uncommittedSnapshot);
        }

        public bool Delete(string group, int tableID) {
            return USysXMLDataExchangeItem.Delete(Adapter, group, tableID);
        }

        public USysXMLDataExchangeSet GetList() {
            // The parameterless form is GetList(false); the overload below lets the caller pick
            // the flag.
            return USysXMLDataExchangeSet.Fetch(Adapter, false);
        }

        public USysXMLDataExchangeSet GetList(bool uncommittedSnapshot) {
            return USysXMLDataExchangeSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }
}
