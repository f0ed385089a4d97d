using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// DataFactory for PpsSchichtplanItem
    /// </summary>
    public class PpsSchichtplanFactory : EntityFactory<PpsSchichtplanItem, PpsSchichtplanSet>
    {
        /// <summary>
        /// Create a new PpsSchichtplanFactory object.
        /// </summary>
        public PpsSchichtplanFactory(IEntityAdapter adapter) : base (adapter)
        {
        }

		/// <summary>
		/// Creates a new item with the given primary key
		/// </summary>
		public PpsSchichtplanItem Create(String planId, DateTime planTag, short mandant)
		{
			// The key is plan id plus plan day plus company. One plan id can therefore hold one
			// row per day.
			return PpsSchichtplanItem.Create(base.Adapter, planId, planTag, mandant);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is fetched 
        /// from the database and set into the new connection object
        /// </summary>
        public PpsSchichtplanItem GetItem(String planId, DateTime planTag, short mandant)
        {
			// planTag is a full DateTime and is forwarded as is. Any time-of-day part goes into
			// the key value unchanged.
			return PpsSchichtplanItem.Fetch(base.Adapter, planId, planTag, mandant, false);
        }

		/// <summary>
		/// A new database connection instance is created and the item with the given primary key is fetched 
		/// from the database and set into the new connection object
		/// </summary>
		public PpsSchichtplanItem GetItem(String planId, DateTime planTag, short mandant, bool uncommittedSnapshot)
		{
			// Same three-part key; the snapshot flag only changes the read mode.
			return PpsSchichtplanItem.Fetch(base.Adapter, planId, planTag, mandant, uncommittedSnapshot);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is deleted from the database
        /// </summary>
        public bool Delete(String planId, DateTime planTag, short mandant)
        {
            // Removes the entry for one plan day only; other days of the same plan id are outside
            // this key.
            return PpsSchichtplanItem.Delete(base.Adapter, planId, planTag, mandant);
        }


        public PpsSchichtplanSet GetList(short mandant)
        {
			// Lists every plan row of the company across all plan ids and days, committed data
			// only.
			return PpsSchichtplanSet.Fetch(base.Adapter, mandant, false);
        }

		public PpsSchichtplanSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// Same company-wide list, with the snapshot flag forwarded.
			return PpsSchichtplanSet.Fetch(base.Adapter, mandant, uncommittedSnapshot);
		}

    }
}
