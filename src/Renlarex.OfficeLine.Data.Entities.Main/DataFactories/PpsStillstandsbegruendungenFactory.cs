using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// DataFactory for PpsStillstandsbegruendungenItem
    /// </summary>
    public class PpsStillstandsbegruendungenFactory : EntityFactory<PpsStillstandsbegruendungenItem, PpsStillstandsbegruendungenSet>
    {
        /// <summary>
        /// Create a new PpsStillstandsbegruendungenFactory object.
        /// </summary>
        public PpsStillstandsbegruendungenFactory(IEntityAdapter adapter) : base (adapter)
        {
        }

		/// <summary>
		/// Creates a new item with the given primary key
		/// </summary>
		public PpsStillstandsbegruendungenItem Create(String stillstandnummer, short mandant)
		{
			// The key is the downtime reason number plus company, so the same number can exist
			// once per company.
			return PpsStillstandsbegruendungenItem.Create(base.Adapter, stillstandnummer, mandant);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is fetched 
        /// from the database and set into the new connection object
        /// </summary>
        public PpsStillstandsbegruendungenItem GetItem(String stillstandnummer, short mandant)
        {
			// Committed read of one downtime reason; false is always passed for the snapshot flag.
			return PpsStillstandsbegruendungenItem.Fetch(base.Adapter, stillstandnummer, mandant, false);
        }

		/// <summary>
		/// A new database connection instance is created and the item with the given primary key is fetched 
		/// from the database and set into the new connection object
		/// </summary>
		public PpsStillstandsbegruendungenItem GetItem(String stillstandnummer, short mandant, bool uncommittedSnapshot)
		{
			// Same two-part key; uncommittedSnapshot is forwarded unchanged.
			return PpsStillstandsbegruendungenItem.Fetch(base.Adapter, stillstandnummer, mandant, uncommittedSnapshot);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is deleted from the database
        /// </summary>
        public bool Delete(String stillstandnummer, short mandant)
        {
            // Returns the result of Delete for this single reason. Nothing here checks whether the
            // reason is still in use.
            return PpsStillstandsbegruendungenItem.Delete(base.Adapter, stillstandnummer, mandant);
        }


        public PpsStillstandsbegruendungenSet GetList(short mandant)
        {
			// All downtime reasons of the company, committed data only.
			return PpsStillstandsbegruendungenSet.Fetch(base.Adapter, mandant, false);
        }

		public PpsStillstandsbegruendungenSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// Same company list, with the snapshot flag forwarded.
			return PpsStillstandsbegruendungenSet.Fetch(base.Adapter, mandant, uncommittedSnapshot);
		}

    }
}
