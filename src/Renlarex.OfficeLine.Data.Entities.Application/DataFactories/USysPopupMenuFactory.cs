/*
 * Gives callers create, fetch, delete and list access to popup menu records identified by the key
 * triple menu1, parentIndex and controlIndex. Every method forwards in one line to a static member
 * of USysPopupMenuItem or USysPopupMenuSet. Each call passes the Adapter that the constructor
 * handed to the EntityFactory base.
 */
namespace Renlarex.OfficeLine.Data.Entities.Application.DataFactories {
    using Renlarex.OfficeLine.Data.Entities.Application;

    public class USysPopupMenuFactory : EntityFactory<USysPopupMenuItem, USysPopupMenuSet> {
        public USysPopupMenuFactory(IEntityAdapter adapter) : base(adapter) { }

        public USysPopupMenuItem Create(string menu1, short parentIndex, short controlIndex) {
            return USysPopupMenuItem.Create(Adapter, menu1, parentIndex, controlIndex);
        }

        public USysPopupMenuItem GetItem(string menu1, short parentIndex, short controlIndex) {
            // Passes false for uncommittedSnapshot; use the next overload to choose the flag.
            return USysPopupMenuItem.Fetch(Adapter, menu1, parentIndex, controlIndex, false);
        }

        public USysPopupMenuItem GetItem(string menu1, short parentIndex, short controlIndex, bool uncommittedSnapshot) {
            return USysPopupMenuItem.Fetch(Adapter, menu1, parentIndex, controlIndex, uncommittedSnapshot);
        }

        public bool Delete(string menu1, short parentIndex, short controlIndex) {
            // Returns the result of USysPopupMenuItem.Delete unchanged, with no check added here.
            return USysPopupMenuItem.Delete(Adapter, menu1, parentIndex, controlIndex);
        }

        public USysPopupMenuSet GetList() {
            return USysPopupMenuSet.Fetch(Adapter, false);
        }

        public USysPopupMenuSet GetList(bool uncommittedSnapshot) {
            return USysPopupMenuSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }
}
