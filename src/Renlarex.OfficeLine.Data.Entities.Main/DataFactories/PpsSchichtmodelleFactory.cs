using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// DataFactory for PpsSchichtmodelleItem
    /// </summary>
    public class PpsSchichtmodelleFactory : EntityFactory<PpsSchichtmodelleItem, PpsSchichtmodelleSet>
    {
        /// <summary>
        /// Create a new PpsSchichtmodelleFactory object.
        /// </summary>
        public PpsSchichtmodelleFactory(IEntityAdapter adapter) : base (adapter)
        {
        }

		/// <summary>
		/// Creates a new item with the given primary key
		/// </summary>
		public PpsSchichtmodelleItem Create(String schichtmodellnummer, short mandant)
		{
			// Passes the key values positionally, so this order (model number, then company) must
			// match PpsSchichtmodelleItem.Create. Two same-typed overloads with the parameters
			// swapped would still compile.
			return PpsSchichtmodelleItem.Create(base.Adapter, schichtmodellnummer, mandant);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is fetched 
        /// from the database and set into the new connection object
        /// </summary>
        public PpsSchichtmodelleItem GetItem(String schichtmodellnummer, short mandant)
        {
			// Committed-read form: always passes false for uncommittedSnapshot. Keep it equal to
			// calling the three-argument overload with false.
			return PpsSchichtmodelleItem.Fetch(base.Adapter, schichtmodellnummer, mandant, false);
        }

		/// <summary>
		/// A new database connection instance is created and the item with the given primary key is fetched 
		/// from the database and set into the new connection object
		/// </summary>
		public PpsSchichtmodelleItem GetItem(String schichtmodellnummer, short mandant, bool uncommittedSnapshot)
		{
			// uncommittedSnapshot is passed through unchanged. When true, the item may reflect
			// changes that other transactions have not committed yet.
			return PpsSchichtmodelleItem.Fetch(base.Adapter, schichtmodellnummer, mandant, uncommittedSnapshot);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is deleted from the database
        /// </summary>
        public bool Delete(String schichtmodellnummer, short mandant)
        {
            // Returns the bool from PpsSchichtmodelleItem.Delete as is; this layer adds no
            // existence check.
            return PpsSchichtmodelleItem.Delete(base.Adapter, schichtmodellnummer, mandant);
        }


        /// <summary>
        /// Lists all shift models of one company (mandant), reading committed data only.
        /// </summary>
        public PpsSchichtmodelleSet GetList(short mandant)
        {
			return PpsSchichtmodelleSet.Fetch(base.Adapter, mandant, false);
        }

		public PpsSchichtmodelleSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// Same company filter as the committed overload, with the snapshot flag forwarded to
			// the set.
			return PpsSchichtmodelleSet.Fetch(base.Adapter, mandant, uncommittedSnapshot);
		}

    }
}
