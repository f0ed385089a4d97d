namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Data Access Factory for PpsBdeStempelLpFactory
    /// </summary>
    public class PpsBdeStempelLpFactory : EntityFactory<PpsBdeStempelLpItem, PpsBdeStempelLpSet>
    {
        /// <summary>
        /// Initializes a new instance of the PpsBdeStempelLpFactory class, using a specified data adapter.
        /// </summary>
        /// <param name="adapter">IEntityAdapter object which is used for all data access operations.</param>
        public PpsBdeStempelLpFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new item.
        /// </summary>
        public PpsBdeStempelLpItem Create(int stempelId, short artIndex, int platzId, short mandant)
        {
            // The place id extends the stamp and index key, so one stamp row can span several
            // places.
            return PpsBdeStempelLpItem.Create(this.Adapter, stempelId, artIndex, platzId, mandant);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PpsBdeStempelLpItem GetItem(int stempelId, short artIndex, int platzId, short mandant)
        {
            // Reads the committed place row.
            return PpsBdeStempelLpItem.Fetch(this.Adapter, stempelId, artIndex, platzId, mandant, false);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PpsBdeStempelLpItem GetItem(int stempelId, short artIndex, int platzId, short mandant, bool uncommittedSnapshot)
        {
            // True allows reading an uncommitted snapshot of the place row.
            return PpsBdeStempelLpItem.Fetch(this.Adapter, stempelId, artIndex, platzId, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Deletes the record that is identified with the primary keys of the entity.
        /// </summary>
        /// <returns>True if the record was deleted.</returns>
        public bool Delete(int stempelId, short artIndex, int platzId, short mandant)
        {
            // All four key parts must match; otherwise false is returned.
            return PpsBdeStempelLpItem.Delete(this.Adapter, stempelId, artIndex, platzId, mandant);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PpsBdeStempelLpSet GetList(short mandant)
        {
            // Lists the place rows of the whole company.
            return PpsBdeStempelLpSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PpsBdeStempelLpSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return PpsBdeStempelLpSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Returns every place of one stamp and index, leaving out only the place id.
        /// </summary>
        public PpsBdeStempelLpSet GetList(int stempelId, short artIndex, short mandant, bool uncommittedSnapshot)
        {
            // The argument order follows the item key without the place id.
            return PpsBdeStempelLpSet.Fetch(this.Adapter, stempelId, artIndex, mandant, uncommittedSnapshot);
        }
    }
}
