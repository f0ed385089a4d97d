using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// DataFactory for PpsStlImportFaHistorieItem
    /// </summary>
    public class PpsStlImportFaHistorieFactory : EntityFactory<PpsStlImportFaHistorieItem, PpsStlImportFaHistorieSet>
    {
        /// <summary>
        /// Create a new PpsStlImportFaHistorieFactory object.
        /// </summary>
        public PpsStlImportFaHistorieFactory(IEntityAdapter adapter) : base (adapter)
        {
        }

		/// <summary>
		/// Creates a new item with the given primary key
		/// </summary>
		public PpsStlImportFaHistorieItem Create(int belIdFa, int importTan, short mandant)
		{
			// The key is a production order id, an import number and the company, so one order can
			// hold a history row per import.
			return PpsStlImportFaHistorieItem.Create(base.Adapter, belIdFa, importTan, mandant);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is fetched 
        /// from the database and set into the new connection object
        /// </summary>
        public PpsStlImportFaHistorieItem GetItem(int belIdFa, int importTan, short mandant)
        {
			// All three key parts must match. Reads committed data because false is passed.
			return PpsStlImportFaHistorieItem.Fetch(base.Adapter, belIdFa, importTan, mandant, false);
        }

		/// <summary>
		/// A new database connection instance is created and the item with the given primary key is fetched 
		/// from the database and set into the new connection object
		/// </summary>
		public PpsStlImportFaHistorieItem GetItem(int belIdFa, int importTan, short mandant, bool uncommittedSnapshot)
		{
			// Same key, with the snapshot flag forwarded.
			return PpsStlImportFaHistorieItem.Fetch(base.Adapter, belIdFa, importTan, mandant, uncommittedSnapshot);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is deleted from the database
        /// </summary>
        public bool Delete(int belIdFa, int importTan, short mandant)
        {
            // Removes one history row; other imports of the same order keep their rows.
            return PpsStlImportFaHistorieItem.Delete(base.Adapter, belIdFa, importTan, mandant);
        }


        public PpsStlImportFaHistorieSet GetList(short mandant)
        {
			// The company's whole history across all orders; committed read.
			return PpsStlImportFaHistorieSet.Fetch(base.Adapter, mandant, false);
        }

		public PpsStlImportFaHistorieSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// Company history list, with uncommittedSnapshot forwarded.
			return PpsStlImportFaHistorieSet.Fetch(base.Adapter, mandant, uncommittedSnapshot);
		}

    }
}
