using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// DataFactory for PpsStlImportArbeitsplanPosItem
    /// </summary>
    public class PpsStlImportArbeitsplanPosFactory : EntityFactory<PpsStlImportArbeitsplanPosItem, PpsStlImportArbeitsplanPosSet>
    {
        /// <summary>
        /// Create a new PpsStlImportArbeitsplanPosFactory object.
        /// </summary>
        public PpsStlImportArbeitsplanPosFactory(IEntityAdapter adapter) : base (adapter)
        {
        }

		/// <summary>
		/// Creates a new item with the given primary key
		/// </summary>
		public PpsStlImportArbeitsplanPosItem Create(int planId, int planPosId, short mandant)
		{
			// The key is the plan id of the header, a position id within it, and the company.
			return PpsStlImportArbeitsplanPosItem.Create(base.Adapter, planId, planPosId, mandant);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is fetched 
        /// from the database and set into the new connection object
        /// </summary>
        public PpsStlImportArbeitsplanPosItem GetItem(int planId, int planPosId, short mandant)
        {
			// All three key parts must match. Reads committed data because false is passed.
			return PpsStlImportArbeitsplanPosItem.Fetch(base.Adapter, planId, planPosId, mandant, false);
        }

		/// <summary>
		/// A new database connection instance is created and the item with the given primary key is fetched 
		/// from the database and set into the new connection object
		/// </summary>
		public PpsStlImportArbeitsplanPosItem GetItem(int planId, int planPosId, short mandant, bool uncommittedSnapshot)
		{
			// Same three-part key, with the snapshot flag forwarded.
			return PpsStlImportArbeitsplanPosItem.Fetch(base.Adapter, planId, planPosId, mandant, uncommittedSnapshot);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is deleted from the database
        /// </summary>
        public bool Delete(int planId, int planPosId, short mandant)
        {
            // Deletes one position only; the header and the sibling positions stay.
            return PpsStlImportArbeitsplanPosItem.Delete(base.Adapter, planId, planPosId, mandant);
        }


        public PpsStlImportArbeitsplanPosSet GetList(short mandant)
        {
			// Returns positions of every plan of the company; use the planId overload to restrict
			// the list to one header.
			return PpsStlImportArbeitsplanPosSet.Fetch(base.Adapter, mandant, false);
        }

        public PpsStlImportArbeitsplanPosSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // Company-wide list of positions, with uncommittedSnapshot forwarded.
            return PpsStlImportArbeitsplanPosSet.Fetch(base.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Restricts the list to the positions of one header. planId comes before mandant here, so
        /// do not confuse it with the two-argument overload.
        /// </summary>
        public PpsStlImportArbeitsplanPosSet GetList(int planId, short mandant, bool uncommittedSnapshot)
		{
			return PpsStlImportArbeitsplanPosSet.Fetch(base.Adapter, planId, mandant, uncommittedSnapshot);
		}

    }
}
