using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// DataFactory for PpsStlImportClassCopyItem
    /// </summary>
    public class PpsStlImportClassCopyFactory : EntityFactory<PpsStlImportClassCopyItem, PpsStlImportClassCopySet>
    {
        /// <summary>
        /// Create a new PpsStlImportClassCopyFactory object.
        /// </summary>
        public PpsStlImportClassCopyFactory(IEntityAdapter adapter) : base (adapter)
        {
        }

		/// <summary>
		/// Creates a new item with the given primary key
		/// </summary>
		public PpsStlImportClassCopyItem Create(String classValue, String classTable, String classField, short mandant)
		{
			// The key is value, table, field and company, passed in exactly this order. The first
			// three are all strings, so swapping them still compiles.
			return PpsStlImportClassCopyItem.Create(base.Adapter, classValue, classTable, classField, mandant);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is fetched 
        /// from the database and set into the new connection object
        /// </summary>
        public PpsStlImportClassCopyItem GetItem(String classValue, String classTable, String classField, short mandant)
        {
			// All four key parts must match. Reads committed data because false is passed.
			return PpsStlImportClassCopyItem.Fetch(base.Adapter, classValue, classTable, classField, mandant, false);
        }

		/// <summary>
		/// A new database connection instance is created and the item with the given primary key is fetched 
		/// from the database and set into the new connection object
		/// </summary>
		public PpsStlImportClassCopyItem GetItem(String classValue, String classTable, String classField, short mandant, bool uncommittedSnapshot)
		{
			// Same four-part key, with the snapshot flag forwarded.
			return PpsStlImportClassCopyItem.Fetch(base.Adapter, classValue, classTable, classField, mandant, uncommittedSnapshot);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is deleted from the database
        /// </summary>
        public bool Delete(String classValue, String classTable, String classField, short mandant)
        {
            // Deletes the single row identified by value, table, field and company.
            return PpsStlImportClassCopyItem.Delete(base.Adapter, classValue, classTable, classField, mandant);
        }


        public PpsStlImportClassCopySet GetList(short mandant)
        {
			// All rows of the company; committed read.
			return PpsStlImportClassCopySet.Fetch(base.Adapter, mandant, false);
        }

		public PpsStlImportClassCopySet GetList(short mandant, bool uncommittedSnapshot)
		{
			// Company list, with uncommittedSnapshot forwarded.
			return PpsStlImportClassCopySet.Fetch(base.Adapter, mandant, uncommittedSnapshot);
		}

    }
}
