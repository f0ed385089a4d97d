using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// DataFactory for PreislistenArtikelItem
    /// </summary>
    public class PreislistenArtikelFactory : EntityFactory<PreislistenArtikelItem, PreislistenArtikelSet>
    {
        /// <summary>
        /// Create a new PreislistenArtikelFactory object.
        /// </summary>
        public PreislistenArtikelFactory(IEntityAdapter adapter) : base (adapter)
        {
        }

		/// <summary>
		/// Creates a new item
		/// </summary>
		public PreislistenArtikelItem Create()
		{
			// Takes no key values, so the ID is not supplied by the caller at creation.
			return PreislistenArtikelItem.Create(base.Adapter);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is fetched 
        /// from the database and set into the new connection object
        /// </summary>
        public PreislistenArtikelItem GetItem(Int32 iD)
        {
			// Lookup by ID alone; the company is not part of this key.
			return PreislistenArtikelItem.Fetch(base.Adapter, iD, false);
        }

		/// <summary>
		/// A new database connection instance is created and the item with the given primary key is fetched 
		/// from the database and set into the new connection object
		/// </summary>
		public PreislistenArtikelItem GetItem(Int32 iD, bool uncommittedSnapshot)
		{
			// ID-only lookup, with the snapshot flag forwarded.
			return PreislistenArtikelItem.Fetch(base.Adapter, iD, uncommittedSnapshot);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is deleted from the database
        /// </summary>
        public bool Delete(Int32 iD)
        {
            // Deletes by ID with no company filter.
            return PreislistenArtikelItem.Delete(base.Adapter, iD);
        }


        public PreislistenArtikelSet GetList(short mandant)
        {
			// Every price-list article row of the company, across all lists and articles;
			// committed read.
			return PreislistenArtikelSet.Fetch(base.Adapter, mandant, false);
        }

		public PreislistenArtikelSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// Company list, with uncommittedSnapshot forwarded.
			return PreislistenArtikelSet.Fetch(base.Adapter, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// Filters by article number and variant id within one company. Note the argument order:
		/// article, company, variant id, then the flag.
		/// </summary>
		public PreislistenArtikelSet GetListByArtikelVarianten(String artikelnummer, short mandant, Int32 auspraegungID, bool uncommittedSnapshot)
		{
			// The company sits between the article number and the variant id here, unlike in the
			// other list calls.
			return PreislistenArtikelSet.FetchByArtikelVarianten(base.Adapter, artikelnummer, mandant, auspraegungID, uncommittedSnapshot);
		}

		/// <summary>
		/// Returns the article rows of one price list. The company comes before the list id.
		/// </summary>
		public PreislistenArtikelSet GetListByPreislisten(short mandant, Int32 listeID, bool uncommittedSnapshot)
		{
			return PreislistenArtikelSet.FetchByPreislisten(base.Adapter, mandant, listeID, uncommittedSnapshot);
		}

    }
}
