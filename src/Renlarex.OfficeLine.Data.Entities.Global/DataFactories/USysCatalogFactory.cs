/*
 * Creates, fetches and deletes USysCatalogItem entries keyed by a table string, and loads the
 * USysCatalogSet list, all bound to the IEntityAdapter passed to the base EntityFactory. Each
 * method hands this.Adapter and its arguments to a static method of the item or set type.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Global.DataFactories
{

    /// <summary>
    /// Entity factory class for DataEntityUSysCatalog
    /// </summary>
    public class USysCatalogFactory : EntityFactory<USysCatalogItem, USysCatalogSet>
    {

        /// <summary>
        /// Creates a new DataEntityUSysCatalogFactory instance.
        /// </summary>
        public USysCatalogFactory(IEntityAdapter adapter) : base(adapter) { }

        public USysCatalogItem Create(String table) {
            return USysCatalogItem.Create(this.Adapter, table);
        }

		public USysCatalogItem GetItem(String table) {
			return USysCatalogItem.Fetch(this.Adapter, table, false);
		}

		public USysCatalogItem GetItem(String table, bool uncommittedSnapshot) {
			return USysCatalogItem.Fetch(this.Adapter, table, uncommittedSnapshot);
		}

        public bool Delete(String table) {
            return USysCatalogItem.Delete(this.Adapter, table);
        }

        /// <summary>
        /// Delegates to USysCatalogSet.Fetch with uncommittedSnapshot set to false. Use the
        /// overload below to set the flag.
        /// </summary>
        public USysCatalogSet GetList() {
			return USysCatalogSet.Fetch(this.Adapter, false);
		}

		public USysCatalogSet GetList(bool uncommittedSnapshot) {
			return USysCatalogSet.Fetch(this.Adapter, uncommittedSnapshot);
		}


    }
}
