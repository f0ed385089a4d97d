using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// DataFactory for PpsSysStatusItem
    /// </summary>
    public class PpsSysStatusFactory : EntityFactory<PpsSysStatusItem, PpsSysStatusSet>
    {
        /// <summary>
        /// Create a new PpsSysStatusFactory object.
        /// </summary>
        public PpsSysStatusFactory(IEntityAdapter adapter) : base (adapter)
        {
        }

		/// <summary>
		/// Creates a new item with the given primary key
		/// </summary>
		public PpsSysStatusItem Create(String token, String property, short mandant)
		{
			// The key is token, property and company. The two strings share a type, so their order
			// must match PpsSysStatusItem.Create.
			return PpsSysStatusItem.Create(base.Adapter, token, property, mandant);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is fetched 
        /// from the database and set into the new connection object
        /// </summary>
        public PpsSysStatusItem GetItem(String token, String property, short mandant)
        {
			// Committed read of one status entry; false is always passed.
			return PpsSysStatusItem.Fetch(base.Adapter, token, property, mandant, false);
        }

		/// <summary>
		/// A new database connection instance is created and the item with the given primary key is fetched 
		/// from the database and set into the new connection object
		/// </summary>
		public PpsSysStatusItem GetItem(String token, String property, short mandant, bool uncommittedSnapshot)
		{
			// Same three-part key, with uncommittedSnapshot forwarded.
			return PpsSysStatusItem.Fetch(base.Adapter, token, property, mandant, uncommittedSnapshot);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is deleted from the database
        /// </summary>
        public bool Delete(String token, String property, short mandant)
        {
            // Deletes the single entry for this token and property of the company.
            return PpsSysStatusItem.Delete(base.Adapter, token, property, mandant);
        }


        public PpsSysStatusSet GetList(short mandant)
        {
			// All status entries of the company; committed read.
			return PpsSysStatusSet.Fetch(base.Adapter, mandant, false);
        }

		public PpsSysStatusSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// Company status list, with the snapshot flag forwarded.
			return PpsSysStatusSet.Fetch(base.Adapter, mandant, uncommittedSnapshot);
		}

    }
}
