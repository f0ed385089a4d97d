using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// DataFactory for PpsSchichtplanSonderschichtItem
    /// </summary>
    public class PpsSchichtplanSonderschichtFactory : EntityFactory<PpsSchichtplanSonderschichtItem, PpsSchichtplanSonderschichtSet>
    {
        /// <summary>
        /// Create a new PpsSchichtplanSonderschichtFactory object.
        /// </summary>
        public PpsSchichtplanSonderschichtFactory(IEntityAdapter adapter) : base (adapter)
        {
        }

		/// <summary>
		/// Creates a new item with the given primary key
		/// </summary>
		public PpsSchichtplanSonderschichtItem Create(DateTime plantag, String ressourcenummer, String ressourcetyp, short mandant)
		{
			// The key is day, resource number, resource type and company. The same resource number
			// under another type is a separate row.
			return PpsSchichtplanSonderschichtItem.Create(base.Adapter, plantag, ressourcenummer, ressourcetyp, mandant);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is fetched 
        /// from the database and set into the new connection object
        /// </summary>
        public PpsSchichtplanSonderschichtItem GetItem(DateTime plantag, String ressourcenummer, String ressourcetyp, short mandant)
        {
			// The DateTime is forwarded as is, so the time part must match the stored key. Reads
			// committed data because false is passed.
			return PpsSchichtplanSonderschichtItem.Fetch(base.Adapter, plantag, ressourcenummer, ressourcetyp, mandant, false);
        }

		/// <summary>
		/// A new database connection instance is created and the item with the given primary key is fetched 
		/// from the database and set into the new connection object
		/// </summary>
		public PpsSchichtplanSonderschichtItem GetItem(DateTime plantag, String ressourcenummer, String ressourcetyp, short mandant, bool uncommittedSnapshot)
		{
			// Same four-part key; uncommittedSnapshot is passed through to Fetch.
			return PpsSchichtplanSonderschichtItem.Fetch(base.Adapter, plantag, ressourcenummer, ressourcetyp, mandant, uncommittedSnapshot);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is deleted from the database
        /// </summary>
        public bool Delete(DateTime plantag, String ressourcenummer, String ressourcetyp, short mandant)
        {
            // Deletes only the special shift of one resource on one day; the shift plan rows are
            // not touched here.
            return PpsSchichtplanSonderschichtItem.Delete(base.Adapter, plantag, ressourcenummer, ressourcetyp, mandant);
        }


        public PpsSchichtplanSonderschichtSet GetList(short mandant)
        {
			// Company-wide list of special shifts with no day or resource filter; committed read.
			return PpsSchichtplanSonderschichtSet.Fetch(base.Adapter, mandant, false);
        }

		public PpsSchichtplanSonderschichtSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// Company-wide list with the snapshot flag forwarded.
			return PpsSchichtplanSonderschichtSet.Fetch(base.Adapter, mandant, uncommittedSnapshot);
		}

    }
}
