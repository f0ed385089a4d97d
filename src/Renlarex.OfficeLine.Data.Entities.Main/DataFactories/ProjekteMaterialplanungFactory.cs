using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// DataFactory for ProjekteMaterialplanungItem
    /// </summary>
    public class ProjekteMaterialplanungFactory : EntityFactory<ProjekteMaterialplanungItem, ProjekteMaterialplanungSet>
    {
        /// <summary>
        /// Create a new ProjekteMaterialplanungFactory object.
        /// </summary>
        public ProjekteMaterialplanungFactory(IEntityAdapter adapter) : base (adapter)
        {
        }

		/// <summary>
		/// Creates a new item with the given primary key
		/// </summary>
		public ProjekteMaterialplanungItem Create(String projektnummer, Int32 iD, short mandant)
		{
			// The key is the project number, a row ID and the company, in that order. The company
			// comes last here, unlike in ProjekteFactory.
			return ProjekteMaterialplanungItem.Create(base.Adapter, projektnummer, iD, mandant);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is fetched 
        /// from the database and set into the new connection object
        /// </summary>
        public ProjekteMaterialplanungItem GetItem(String projektnummer, Int32 iD, short mandant)
        {
			// All three key parts must match. Reads committed data because false is passed.
			return ProjekteMaterialplanungItem.Fetch(base.Adapter, projektnummer, iD, mandant, false);
        }

		/// <summary>
		/// A new database connection instance is created and the item with the given primary key is fetched 
		/// from the database and set into the new connection object
		/// </summary>
		public ProjekteMaterialplanungItem GetItem(String projektnummer, Int32 iD, short mandant, bool uncommittedSnapshot)
		{
			// Same three-part key, with the snapshot flag forwarded.
			return ProjekteMaterialplanungItem.Fetch(base.Adapter, projektnummer, iD, mandant, uncommittedSnapshot);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is deleted from the database
        /// </summary>
        public bool Delete(String projektnummer, Int32 iD, short mandant)
        {
            // Deletes one planning row; the project and its other rows remain.
            return ProjekteMaterialplanungItem.Delete(base.Adapter, projektnummer, iD, mandant);
        }


        public ProjekteMaterialplanungSet GetList(short mandant)
        {
			// Planning rows of every project of the company; committed read.
			return ProjekteMaterialplanungSet.Fetch(base.Adapter, mandant, false);
        }

		public ProjekteMaterialplanungSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// Company-wide planning list, with uncommittedSnapshot forwarded.
			return ProjekteMaterialplanungSet.Fetch(base.Adapter, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// Restricts the list to one project. This overload takes the company before the project
		/// number, the reverse of Create.
		/// </summary>
		public ProjekteMaterialplanungSet GetList(short mandant, String projektnummer, bool uncommittedSnapshot)
		{
			return ProjekteMaterialplanungSet.Fetch(base.Adapter, mandant, projektnummer, uncommittedSnapshot);
		}

    }
}
