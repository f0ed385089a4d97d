namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Data Access Factory for PpsBdeStempelFactory
    /// </summary>
    public class PpsBdeStempelFactory : EntityFactory<PpsBdeStempelItem, PpsBdeStempelSet>
    {
        /// <summary>
        /// Initializes a new instance of the PpsBdeStempelFactory class, using a specified data adapter.
        /// </summary>
        /// <param name="adapter">IEntityAdapter object which is used for all data access operations.</param>
        public PpsBdeStempelFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new item.
        /// </summary>
        public PpsBdeStempelItem Create(int stempelId, short mandant)
        {
            // The stamp id is keyed together with the company.
            return PpsBdeStempelItem.Create(this.Adapter, stempelId, mandant);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PpsBdeStempelItem GetItem(int stempelId, short mandant)
        {
            // Reads the committed stamp.
            return PpsBdeStempelItem.Fetch(this.Adapter, stempelId, mandant, false);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PpsBdeStempelItem GetItem(int stempelId, short mandant, bool uncommittedSnapshot)
        {
            // True allows reading an uncommitted snapshot of the stamp.
            return PpsBdeStempelItem.Fetch(this.Adapter, stempelId, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Deletes the record that is identified with the primary keys of the entity.
        /// </summary>
        /// <returns>True if the record was deleted.</returns>
        public bool Delete(int stempelId, short mandant)
        {
            // Both the stamp id and the company must match; otherwise false is returned.
            return PpsBdeStempelItem.Delete(this.Adapter, stempelId, mandant);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PpsBdeStempelSet GetList(short mandant)
        {
            // Lists only the stamps of the given company.
            return PpsBdeStempelSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PpsBdeStempelSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // Same list, read from an uncommitted snapshot when the flag is true.
            return PpsBdeStempelSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
