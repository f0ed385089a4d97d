using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// DataFactory for PpsStlImportPosItem
    /// </summary>
    public class PpsStlImportPosFactory : EntityFactory<PpsStlImportPosItem, PpsStlImportPosSet>
    {
        /// <summary>
        /// Create a new PpsStlImportPosFactory object.
        /// </summary>
        public PpsStlImportPosFactory(IEntityAdapter adapter) : base (adapter)
        {
        }

		/// <summary>
		/// Creates a new item with the given primary key
		/// </summary>
		public PpsStlImportPosItem Create(int importTan, int importPosTan, short mandant)
		{
			// The key is the header import number, a position number within it, and the company.
			return PpsStlImportPosItem.Create(base.Adapter, importTan, importPosTan, mandant);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is fetched 
        /// from the database and set into the new connection object
        /// </summary>
        public PpsStlImportPosItem GetItem(int importTan, int importPosTan, short mandant)
        {
			// All three key parts must match. Reads committed data because false is passed.
			return PpsStlImportPosItem.Fetch(base.Adapter, importTan, importPosTan, mandant, false);
        }

		/// <summary>
		/// A new database connection instance is created and the item with the given primary key is fetched 
		/// from the database and set into the new connection object
		/// </summary>
		public PpsStlImportPosItem GetItem(int importTan, int importPosTan, short mandant, bool uncommittedSnapshot)
		{
			// Same three-part key, with the snapshot flag forwarded.
			return PpsStlImportPosItem.Fetch(base.Adapter, importTan, importPosTan, mandant, uncommittedSnapshot);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is deleted from the database
        /// </summary>
        public bool Delete(int importTan, int importPosTan, short mandant)
        {
            // Deletes one position; the header and the other positions remain.
            return PpsStlImportPosItem.Delete(base.Adapter, importTan, importPosTan, mandant);
        }


        public PpsStlImportPosSet GetList(short mandant)
        {
			// Positions of all imports of the company; use the importTan overload for a single
			// import.
			return PpsStlImportPosSet.Fetch(base.Adapter, mandant, false);
        }

		public PpsStlImportPosSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// Company-wide position list, with the snapshot flag forwarded.
			return PpsStlImportPosSet.Fetch(base.Adapter, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// Restricts the list to one import header. importTan comes first, then company, then the
		/// snapshot flag.
		/// </summary>
		public PpsStlImportPosSet GetList(int importTan, short mandant, bool uncommittedSnapshot)
		{
			return PpsStlImportPosSet.Fetch(base.Adapter, importTan, mandant, uncommittedSnapshot);
		}

    }
}
