using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// DataFactory for PpsStlImportClassCopyKeyItem
    /// </summary>
    public class PpsStlImportClassCopyKeyFactory : EntityFactory<PpsStlImportClassCopyKeyItem, PpsStlImportClassCopyKeySet>
    {
        /// <summary>
        /// Create a new PpsStlImportClassCopyKeyFactory object.
        /// </summary>
        public PpsStlImportClassCopyKeyFactory(IEntityAdapter adapter) : base (adapter)
        {
        }

		/// <summary>
		/// Creates a new item with the given primary key
		/// </summary>
		public PpsStlImportClassCopyKeyItem Create(String classValue, String classKey)
		{
			// The key is value plus key with no company number, so a row is shared across all
			// companies.
			return PpsStlImportClassCopyKeyItem.Create(base.Adapter, classValue, classKey);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is fetched 
        /// from the database and set into the new connection object
        /// </summary>
        public PpsStlImportClassCopyKeyItem GetItem(String classValue, String classKey)
        {
			// Lookup without a company filter; committed read because false is passed.
			return PpsStlImportClassCopyKeyItem.Fetch(base.Adapter, classValue, classKey, false);
        }

		/// <summary>
		/// A new database connection instance is created and the item with the given primary key is fetched 
		/// from the database and set into the new connection object
		/// </summary>
		public PpsStlImportClassCopyKeyItem GetItem(String classValue, String classKey, bool uncommittedSnapshot)
		{
			// Same company-independent key, with the snapshot flag forwarded.
			return PpsStlImportClassCopyKeyItem.Fetch(base.Adapter, classValue, classKey, uncommittedSnapshot);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is deleted from the database
        /// </summary>
        public bool Delete(String classValue, String classKey)
        {
            // Deleting here affects every company, because the key contains no company.
            return PpsStlImportClassCopyKeyItem.Delete(base.Adapter, classValue, classKey);
        }


        public PpsStlImportClassCopyKeySet GetList()
        {
			// The list takes no company argument and returns every row in the table; committed
			// read.
			return PpsStlImportClassCopyKeySet.Fetch(base.Adapter, false);
        }

		public PpsStlImportClassCopyKeySet GetList(bool uncommittedSnapshot)
		{
			// Whole-table list, with the snapshot flag forwarded.
			return PpsStlImportClassCopyKeySet.Fetch(base.Adapter, uncommittedSnapshot);
		}

    }
}
