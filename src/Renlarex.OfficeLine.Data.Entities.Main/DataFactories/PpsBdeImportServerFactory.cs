namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Data Access Factory for PpsBdeImportServerFactory
    /// </summary>
    public class PpsBdeImportServerFactory : EntityFactory<PpsBdeImportServerItem, PpsBdeImportServerSet>
    {
        /// <summary>
        /// Initializes a new instance of the PpsBdeImportServerFactory class, using a specified data adapter.
        /// </summary>
        /// <param name="adapter">IEntityAdapter object which is used for all data access operations.</param>
        public PpsBdeImportServerFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new item.
        /// </summary>
        public PpsBdeImportServerItem Create(int importserverId, short mandant)
        {
            // The import server id is keyed together with the company.
            return PpsBdeImportServerItem.Create(this.Adapter, importserverId, mandant);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PpsBdeImportServerItem GetItem(int importserverId, short mandant)
        {
            // Reads the committed import server entry.
            return PpsBdeImportServerItem.Fetch(this.Adapter, importserverId, mandant, false);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PpsBdeImportServerItem GetItem(int importserverId, short mandant, bool uncommittedSnapshot)
        {
            // True allows reading an uncommitted snapshot of the entry.
            return PpsBdeImportServerItem.Fetch(this.Adapter, importserverId, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Deletes the record that is identified with the primary keys of the entity.
        /// </summary>
        /// <returns>True if the record was deleted.</returns>
        public bool Delete(int importserverId, short mandant)
        {
            // Both the id and the company must match; otherwise false is returned.
            return PpsBdeImportServerItem.Delete(this.Adapter, importserverId, mandant);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PpsBdeImportServerSet GetList(short mandant)
        {
            // Lists only the import servers of the given company.
            return PpsBdeImportServerSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PpsBdeImportServerSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // Same list, read from an uncommitted snapshot when the flag is true.
            return PpsBdeImportServerSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
