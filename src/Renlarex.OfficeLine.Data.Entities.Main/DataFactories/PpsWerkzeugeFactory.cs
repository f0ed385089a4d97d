using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// DataFactory for PpsWerkzeugeItem
    /// </summary>
    public class PpsWerkzeugeFactory : EntityFactory<PpsWerkzeugeItem, PpsWerkzeugeSet>
    {
        /// <summary>
        /// Create a new PpsWerkzeugeFactory object.
        /// </summary>
        public PpsWerkzeugeFactory(IEntityAdapter adapter) : base (adapter)
        {
        }

		/// <summary>
		/// Creates a new item with the given primary key
		/// </summary>
		public PpsWerkzeugeItem Create(String werkzeugnummer, short mandant)
		{
			// The key is the tool number plus company; the same number can exist once per company.
			return PpsWerkzeugeItem.Create(base.Adapter, werkzeugnummer, mandant);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is fetched 
        /// from the database and set into the new connection object
        /// </summary>
        public PpsWerkzeugeItem GetItem(String werkzeugnummer, short mandant)
        {
			// Committed read of one tool; false is always passed.
			return PpsWerkzeugeItem.Fetch(base.Adapter, werkzeugnummer, mandant, false);
        }

		/// <summary>
		/// A new database connection instance is created and the item with the given primary key is fetched 
		/// from the database and set into the new connection object
		/// </summary>
		public PpsWerkzeugeItem GetItem(String werkzeugnummer, short mandant, bool uncommittedSnapshot)
		{
			// Same key, with the snapshot flag forwarded.
			return PpsWerkzeugeItem.Fetch(base.Adapter, werkzeugnummer, mandant, uncommittedSnapshot);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is deleted from the database
        /// </summary>
        public bool Delete(String werkzeugnummer, short mandant)
        {
            // Returns the result of Delete for this one tool. Nothing here checks whether the tool
            // is still referenced.
            return PpsWerkzeugeItem.Delete(base.Adapter, werkzeugnummer, mandant);
        }


        public PpsWerkzeugeSet GetList(short mandant)
        {
			// All tools of the company; committed read.
			return PpsWerkzeugeSet.Fetch(base.Adapter, mandant, false);
        }

		public PpsWerkzeugeSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// Company tool list, with uncommittedSnapshot forwarded.
			return PpsWerkzeugeSet.Fetch(base.Adapter, mandant, uncommittedSnapshot);
		}

    }
}
