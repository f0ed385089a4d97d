using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// DataFactory for PreislistenItem
    /// </summary>
    public class PreislistenFactory : EntityFactory<PreislistenItem, PreislistenSet>
    {
        /// <summary>
        /// Create a new PreislistenFactory object.
        /// </summary>
        public PreislistenFactory(IEntityAdapter adapter) : base (adapter)
        {
        }

		/// <summary>
		/// Creates a new item with the given primary key
		/// </summary>
		public PreislistenItem Create(short mandant, Int32 iD)
		{
			// Unlike most factories here, the company comes first in the key and the ID comes
			// second.
			return PreislistenItem.Create(base.Adapter, mandant, iD);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is fetched 
        /// from the database and set into the new connection object
        /// </summary>
        public PreislistenItem GetItem(short mandant, Int32 iD)
        {
			// Same company-first key order; committed read because false is passed.
			return PreislistenItem.Fetch(base.Adapter, mandant, iD, false);
        }

		/// <summary>
		/// A new database connection instance is created and the item with the given primary key is fetched 
		/// from the database and set into the new connection object
		/// </summary>
		public PreislistenItem GetItem(short mandant, Int32 iD, bool uncommittedSnapshot)
		{
			// Company and ID, with the snapshot flag forwarded.
			return PreislistenItem.Fetch(base.Adapter, mandant, iD, uncommittedSnapshot);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is deleted from the database
        /// </summary>
        public bool Delete(short mandant, Int32 iD)
        {
            // Deletes one price list header. Its article rows are handled by
            // PreislistenArtikelFactory and are not touched here.
            return PreislistenItem.Delete(base.Adapter, mandant, iD);
        }


        public PreislistenSet GetList(short mandant)
        {
			// Every price list of the company; committed read.
			return PreislistenSet.Fetch(base.Adapter, mandant, false);
        }

		public PreislistenSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// Company price lists, with uncommittedSnapshot forwarded.
			return PreislistenSet.Fetch(base.Adapter, mandant, uncommittedSnapshot);
		}

    }
}
