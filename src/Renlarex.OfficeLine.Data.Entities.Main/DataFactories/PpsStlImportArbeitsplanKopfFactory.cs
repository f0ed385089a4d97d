using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// DataFactory for PpsStlImportArbeitsplanKopfItem
    /// </summary>
    public class PpsStlImportArbeitsplanKopfFactory : EntityFactory<PpsStlImportArbeitsplanKopfItem, PpsStlImportArbeitsplanKopfSet>
    {
        /// <summary>
        /// Create a new PpsStlImportArbeitsplanKopfFactory object.
        /// </summary>
        public PpsStlImportArbeitsplanKopfFactory(IEntityAdapter adapter) : base (adapter)
        {
        }

		/// <summary>
		/// Creates a new item with the given primary key
		/// </summary>
		public PpsStlImportArbeitsplanKopfItem Create(int planId, short mandant)
		{
			// The key is an integer plan id plus company, unlike the string plan id used by
			// PpsSchichtplanFactory.
			return PpsStlImportArbeitsplanKopfItem.Create(base.Adapter, planId, mandant);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is fetched 
        /// from the database and set into the new connection object
        /// </summary>
        public PpsStlImportArbeitsplanKopfItem GetItem(int planId, short mandant)
        {
			// Committed read of one import routing header by plan id and company.
			return PpsStlImportArbeitsplanKopfItem.Fetch(base.Adapter, planId, mandant, false);
        }

		/// <summary>
		/// A new database connection instance is created and the item with the given primary key is fetched 
		/// from the database and set into the new connection object
		/// </summary>
		public PpsStlImportArbeitsplanKopfItem GetItem(int planId, short mandant, bool uncommittedSnapshot)
		{
			// Same key, with uncommittedSnapshot forwarded.
			return PpsStlImportArbeitsplanKopfItem.Fetch(base.Adapter, planId, mandant, uncommittedSnapshot);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is deleted from the database
        /// </summary>
        public bool Delete(int planId, short mandant)
        {
            // Deletes only the header row. Its positions are handled by
            // PpsStlImportArbeitsplanPosFactory and are not touched here.
            return PpsStlImportArbeitsplanKopfItem.Delete(base.Adapter, planId, mandant);
        }


        public PpsStlImportArbeitsplanKopfSet GetList(short mandant)
        {
			// Lists all import routing headers of the company; committed read.
			return PpsStlImportArbeitsplanKopfSet.Fetch(base.Adapter, mandant, false);
        }

		public PpsStlImportArbeitsplanKopfSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// Company-wide header list, with the snapshot flag forwarded.
			return PpsStlImportArbeitsplanKopfSet.Fetch(base.Adapter, mandant, uncommittedSnapshot);
		}

    }
}
