/*
 * Wraps access to IntrastatWarenItem records, keyed by an Int32 lfdNr, and to the
 * IntrastatWarenSet list, bound to the IEntityAdapter passed to the base EntityFactory. Every
 * method forwards to a static Create, Fetch or Delete on the item or set type, with this.Adapter
 * as the first argument.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Global.DataFactories
{

    /// <summary>
    /// Entity factory class for DataEntityIntrastatWaren
    /// </summary>
    public class IntrastatWarenFactory : EntityFactory<IntrastatWarenItem, IntrastatWarenSet>
    {

        /// <summary>
        /// Creates a new DataEntityIntrastatWarenFactory instance.
        /// </summary>
        public IntrastatWarenFactory(IEntityAdapter adapter) : base(adapter) { }

        public IntrastatWarenItem Create(Int32 lfdNr) {
            return IntrastatWarenItem.Create(this.Adapter, lfdNr);
        }

		public IntrastatWarenItem GetItem(Int32 lfdNr) {
			return IntrastatWarenItem.Fetch(this.Adapter, lfdNr, false);
		}

		public IntrastatWarenItem GetItem(Int32 lfdNr, bool uncommittedSnapshot) {
			return IntrastatWarenItem.Fetch(this.Adapter, lfdNr, uncommittedSnapshot);
		}

        public bool Delete(Int32 lfdNr) {
            return IntrastatWarenItem.Delete(this.Adapter, lfdNr);
        }

        /// <summary>
        /// Fixes uncommittedSnapshot to false for the list, as the one-argument GetItem does for a
        /// single record.
        /// </summary>
        public IntrastatWarenSet GetList() {
			return IntrastatWarenSet.Fetch(this.Adapter, false);
		}

		public IntrastatWarenSet GetList(bool uncommittedSnapshot) {
			return IntrastatWarenSet.Fetch(this.Adapter, uncommittedSnapshot);
		}


    }
}
