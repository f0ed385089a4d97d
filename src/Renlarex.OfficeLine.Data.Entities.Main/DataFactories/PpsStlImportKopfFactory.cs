using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// DataFactory for PpsStlImportKopfItem
    /// </summary>
    public class PpsStlImportKopfFactory : EntityFactory<PpsStlImportKopfItem, PpsStlImportKopfSet>
    {
        /// <summary>
        /// Create a new PpsStlImportKopfFactory object.
        /// </summary>
        public PpsStlImportKopfFactory(IEntityAdapter adapter) : base (adapter)
        {
        }

		/// <summary>
		/// Creates a new item with the given primary key
		/// </summary>
		public PpsStlImportKopfItem Create(int importTan, short mandant)
		{
			// The key is the import number plus company; the positions of an import use the same
			// import number.
			return PpsStlImportKopfItem.Create(base.Adapter, importTan, mandant);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is fetched 
        /// from the database and set into the new connection object
        /// </summary>
        public PpsStlImportKopfItem GetItem(int importTan, short mandant)
        {
			// Committed read of one import header.
			return PpsStlImportKopfItem.Fetch(base.Adapter, importTan, mandant, false);
        }

		/// <summary>
		/// A new database connection instance is created and the item with the given primary key is fetched 
		/// from the database and set into the new connection object
		/// </summary>
		public PpsStlImportKopfItem GetItem(int importTan, short mandant, bool uncommittedSnapshot)
		{
			// Same key, with the snapshot flag forwarded.
			return PpsStlImportKopfItem.Fetch(base.Adapter, importTan, mandant, uncommittedSnapshot);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is deleted from the database
        /// </summary>
        public bool Delete(int importTan, short mandant)
        {
            // Deletes only the header. Positions with the same importTan are handled by
            // PpsStlImportPosFactory and are not touched here.
            return PpsStlImportKopfItem.Delete(base.Adapter, importTan, mandant);
        }


        public PpsStlImportKopfSet GetList(short mandant)
        {
			// All import headers of the company; committed read.
			return PpsStlImportKopfSet.Fetch(base.Adapter, mandant, false);
        }

		public PpsStlImportKopfSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// Company header list, with uncommittedSnapshot forwarded.
			return PpsStlImportKopfSet.Fetch(base.Adapter, mandant, uncommittedSnapshot);
		}

    }
}
