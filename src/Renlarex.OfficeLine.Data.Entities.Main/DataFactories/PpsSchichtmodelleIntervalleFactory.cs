using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// DataFactory for PpsSchichtmodelleIntervalleItem
    /// </summary>
    public class PpsSchichtmodelleIntervalleFactory : EntityFactory<PpsSchichtmodelleIntervalleItem, PpsSchichtmodelleIntervalleSet>
    {
        /// <summary>
        /// Create a new PpsSchichtmodelleIntervalleFactory object.
        /// </summary>
        public PpsSchichtmodelleIntervalleFactory(IEntityAdapter adapter) : base (adapter)
        {
        }

		/// <summary>
		/// Creates a new item with the given primary key
		/// </summary>
		public PpsSchichtmodelleIntervalleItem Create(String schichtmodellnummer, String intervallbeginn, String intervallende, short mandant)
		{
			// The primary key has four parts. The interval begin and end are strings, not dates,
			// so callers must pass them in exactly the form under which they were stored.
			return PpsSchichtmodelleIntervalleItem.Create(base.Adapter, schichtmodellnummer, intervallbeginn, intervallende, mandant);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is fetched 
        /// from the database and set into the new connection object
        /// </summary>
        public PpsSchichtmodelleIntervalleItem GetItem(String schichtmodellnummer, String intervallbeginn, String intervallende, short mandant)
        {
			// Every key part, both interval strings included, must match for the lookup. Reads
			// committed data because false is passed.
			return PpsSchichtmodelleIntervalleItem.Fetch(base.Adapter, schichtmodellnummer, intervallbeginn, intervallende, mandant, false);
        }

		/// <summary>
		/// A new database connection instance is created and the item with the given primary key is fetched 
		/// from the database and set into the new connection object
		/// </summary>
		public PpsSchichtmodelleIntervalleItem GetItem(String schichtmodellnummer, String intervallbeginn, String intervallende, short mandant, bool uncommittedSnapshot)
		{
			// Same four-part key as the committed overload; only uncommittedSnapshot differs.
			return PpsSchichtmodelleIntervalleItem.Fetch(base.Adapter, schichtmodellnummer, intervallbeginn, intervallende, mandant, uncommittedSnapshot);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is deleted from the database
        /// </summary>
        public bool Delete(String schichtmodellnummer, String intervallbeginn, String intervallende, short mandant)
        {
            // Deletes only the single interval that matches all four key parts, not the whole
            // shift model.
            return PpsSchichtmodelleIntervalleItem.Delete(base.Adapter, schichtmodellnummer, intervallbeginn, intervallende, mandant);
        }


        public PpsSchichtmodelleIntervalleSet GetList(short mandant)
        {
			// Returns the intervals of every shift model of the company; this factory offers no
			// per-model filter.
			return PpsSchichtmodelleIntervalleSet.Fetch(base.Adapter, mandant, false);
        }

		public PpsSchichtmodelleIntervalleSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// Forwards uncommittedSnapshot to the set fetch with the same company filter.
			return PpsSchichtmodelleIntervalleSet.Fetch(base.Adapter, mandant, uncommittedSnapshot);
		}

    }
}
