namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Data Access Factory for PpsBdeStempelLpChargenFactory
    /// </summary>
    public class PpsBdeStempelLpChargenFactory : EntityFactory<PpsBdeStempelLpChargenItem, PpsBdeStempelLpChargenSet>
    {
        /// <summary>
        /// Initializes a new instance of the PpsBdeStempelLpChargenFactory class, using a specified data adapter.
        /// </summary>
        /// <param name="adapter">IEntityAdapter object which is used for all data access operations.</param>
        public PpsBdeStempelLpChargenFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new item.
        /// </summary>
        public PpsBdeStempelLpChargenItem Create(int stempelId, short artIndex, int platzId, string charge, short mandant, short chargeIndex)
        {
            // Here the company comes before the charge index, the reverse of the booking batch
            // factory; both are shorts, so a mix-up compiles without warning.
            return PpsBdeStempelLpChargenItem.Create(this.Adapter, stempelId, artIndex, platzId, charge, mandant, chargeIndex);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PpsBdeStempelLpChargenItem GetItem(int stempelId, short artIndex, int platzId, string charge, short mandant, short chargeIndex)
        {
            // Reads the committed batch row.
            return PpsBdeStempelLpChargenItem.Fetch(this.Adapter, stempelId, artIndex, platzId, charge, mandant, chargeIndex, false);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PpsBdeStempelLpChargenItem GetItem(int stempelId, short artIndex, int platzId, string charge, short mandant, short chargeIndex, bool uncommittedSnapshot)
        {
            // True allows reading an uncommitted snapshot of the batch row.
            return PpsBdeStempelLpChargenItem.Fetch(this.Adapter, stempelId, artIndex, platzId, charge, mandant, chargeIndex, uncommittedSnapshot);
        }

        /// <summary>
        /// Deletes the record that is identified with the primary keys of the entity.
        /// </summary>
        /// <returns>True if the record was deleted.</returns>
        public bool Delete(int stempelId, short artIndex, int platzId, string charge, short mandant, short chargeIndex)
        {
            // All six key parts must match; otherwise false is returned.
            return PpsBdeStempelLpChargenItem.Delete(this.Adapter, stempelId, artIndex, platzId, charge, mandant, chargeIndex);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PpsBdeStempelLpChargenSet GetList(short mandant)
        {
            // Lists every stamp batch row of the company.
            return PpsBdeStempelLpChargenSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PpsBdeStempelLpChargenSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return PpsBdeStempelLpChargenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Returns all batches for one stamp, index and place; the charge and charge index are left
        /// open.
        /// </summary>
        public PpsBdeStempelLpChargenSet GetList(int stempelId, short artIndex, int platzId, short mandant, bool uncommittedSnapshot)
        {
            // The argument order follows the item key with the charge parts removed.
            return PpsBdeStempelLpChargenSet.Fetch(this.Adapter, stempelId, artIndex, platzId, mandant, uncommittedSnapshot);
        }
    }
}
