using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// DataFactory for ProjekteItem
    /// </summary>
    public class ProjekteFactory : EntityFactory<ProjekteItem, ProjekteSet>
    {
        /// <summary>
        /// Create a new ProjekteFactory object.
        /// </summary>
        public ProjekteFactory(IEntityAdapter adapter) : base (adapter)
        {
        }

		/// <summary>
		/// Creates a new item with the given primary key
		/// </summary>
		public ProjekteItem Create(short mandant, String projektnummer)
		{
			// The company comes first, then the project number; this order differs from
			// ProjekteMaterialplanungFactory.
			return ProjekteItem.Create(base.Adapter, mandant, projektnummer);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is fetched 
        /// from the database and set into the new connection object
        /// </summary>
        public ProjekteItem GetItem(short mandant, String projektnummer)
        {
			// Committed read of one project; false is always passed.
			return ProjekteItem.Fetch(base.Adapter, mandant, projektnummer, false);
        }

		/// <summary>
		/// A new database connection instance is created and the item with the given primary key is fetched 
		/// from the database and set into the new connection object
		/// </summary>
		public ProjekteItem GetItem(short mandant, String projektnummer, bool uncommittedSnapshot)
		{
			// Same company-first key, with the snapshot flag forwarded.
			return ProjekteItem.Fetch(base.Adapter, mandant, projektnummer, uncommittedSnapshot);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is deleted from the database
        /// </summary>
        public bool Delete(short mandant, String projektnummer)
        {
            // Deletes only the project row. Its material planning rows are handled by
            // ProjekteMaterialplanungFactory and are not touched here.
            return ProjekteItem.Delete(base.Adapter, mandant, projektnummer);
        }


        public ProjekteSet GetList(short mandant)
        {
			// All projects of the company; committed read.
			return ProjekteSet.Fetch(base.Adapter, mandant, false);
        }

		public ProjekteSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// Company project list, with uncommittedSnapshot forwarded.
			return ProjekteSet.Fetch(base.Adapter, mandant, uncommittedSnapshot);
		}

    }
}
