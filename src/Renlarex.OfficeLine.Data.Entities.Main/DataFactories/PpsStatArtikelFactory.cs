using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// DataFactory for PpsStatArtikelItem
    /// </summary>
    public class PpsStatArtikelFactory : EntityFactory<PpsStatArtikelItem, PpsStatArtikelSet>
    {
        /// <summary>
        /// Create a new PpsStatArtikelFactory object.
        /// </summary>
        public PpsStatArtikelFactory(IEntityAdapter adapter) : base (adapter)
        {
        }

		/// <summary>
		/// Creates a new item
		/// </summary>
		public PpsStatArtikelItem Create()
		{
			// Takes no key values, unlike most factories here, so the ID is not supplied by the
			// caller at this point.
			return PpsStatArtikelItem.Create(base.Adapter);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is fetched 
        /// from the database and set into the new connection object
        /// </summary>
        public PpsStatArtikelItem GetItem(Int32 iD)
        {
			// The lookup uses the ID alone. The company number is not part of this key.
			return PpsStatArtikelItem.Fetch(base.Adapter, iD, false);
        }

		/// <summary>
		/// A new database connection instance is created and the item with the given primary key is fetched 
		/// from the database and set into the new connection object
		/// </summary>
		public PpsStatArtikelItem GetItem(Int32 iD, bool uncommittedSnapshot)
		{
			// Same ID-only lookup, with the snapshot flag forwarded.
			return PpsStatArtikelItem.Fetch(base.Adapter, iD, uncommittedSnapshot);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is deleted from the database
        /// </summary>
        public bool Delete(Int32 iD)
        {
            // Deletes by ID alone, without a company filter, although the lists are fetched per
            // company.
            return PpsStatArtikelItem.Delete(base.Adapter, iD);
        }


        public PpsStatArtikelSet GetList(short mandant)
        {
			// The company filter applies to the list, not to the single-item operations above.
			return PpsStatArtikelSet.Fetch(base.Adapter, mandant, false);
        }

		public PpsStatArtikelSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// Per-company list, with the snapshot flag forwarded.
			return PpsStatArtikelSet.Fetch(base.Adapter, mandant, uncommittedSnapshot);
		}

    }
}
