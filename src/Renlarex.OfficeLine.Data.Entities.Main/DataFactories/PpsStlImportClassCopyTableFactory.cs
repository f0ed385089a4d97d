using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// DataFactory for PpsStlImportClassCopyTableItem
    /// </summary>
    public class PpsStlImportClassCopyTableFactory : EntityFactory<PpsStlImportClassCopyTableItem, PpsStlImportClassCopyTableSet>
    {
        /// <summary>
        /// Create a new PpsStlImportClassCopyTableFactory object.
        /// </summary>
        public PpsStlImportClassCopyTableFactory(IEntityAdapter adapter) : base (adapter)
        {
        }

		/// <summary>
		/// Creates a new item with the given primary key
		/// </summary>
		public PpsStlImportClassCopyTableItem Create(String classValue, String classTable)
		{
			// The key is value plus table with no company number; like the key factory, rows are
			// not per company.
			return PpsStlImportClassCopyTableItem.Create(base.Adapter, classValue, classTable);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is fetched 
        /// from the database and set into the new connection object
        /// </summary>
        public PpsStlImportClassCopyTableItem GetItem(String classValue, String classTable)
        {
			// Company-independent lookup; committed read because false is passed.
			return PpsStlImportClassCopyTableItem.Fetch(base.Adapter, classValue, classTable, false);
        }

		/// <summary>
		/// A new database connection instance is created and the item with the given primary key is fetched 
		/// from the database and set into the new connection object
		/// </summary>
		public PpsStlImportClassCopyTableItem GetItem(String classValue, String classTable, bool uncommittedSnapshot)
		{
			// Same two-part key, with uncommittedSnapshot forwarded.
			return PpsStlImportClassCopyTableItem.Fetch(base.Adapter, classValue, classTable, uncommittedSnapshot);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is deleted from the database
        /// </summary>
        public bool Delete(String classValue, String classTable)
        {
            // Deletion applies across all companies, because the company is not part of the key.
            return PpsStlImportClassCopyTableItem.Delete(base.Adapter, classValue, classTable);
        }


        public PpsStlImportClassCopyTableSet GetList()
        {
			// Returns the whole table with no company filter; committed read.
			return PpsStlImportClassCopyTableSet.Fetch(base.Adapter, false);
        }

		public PpsStlImportClassCopyTableSet GetList(bool uncommittedSnapshot)
		{
			// Whole-table list, with the snapshot flag forwarded.
			return PpsStlImportClassCopyTableSet.Fetch(base.Adapter, uncommittedSnapshot);
		}

    }
}
