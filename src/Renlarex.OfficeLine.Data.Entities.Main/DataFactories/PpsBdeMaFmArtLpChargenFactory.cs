namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Data Access Factory for PpsBdeMaFmArtLpChargenFactory
    /// </summary>
    public class PpsBdeMaFmArtLpChargenFactory : EntityFactory<PpsBdeMaFmArtLpChargenItem, PpsBdeMaFmArtLpChargenSet>
    {
        /// <summary>
        /// Initializes a new instance of the PpsBdeMaFmArtLpChargenFactory class, using a specified data adapter.
        /// </summary>
        /// <param name="adapter">IEntityAdapter object which is used for all data access operations.</param>
        public PpsBdeMaFmArtLpChargenFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new item.
        /// </summary>
        public PpsBdeMaFmArtLpChargenItem Create(int buchungsId, short artIndex, int platzId, string charge, short chargeIndex, short mandant)
        {
            // Six key parts; here the company comes last, after the charge index, whereas the
            // stamp batch factory puts it before the charge index.
            return PpsBdeMaFmArtLpChargenItem.Create(this.Adapter, buchungsId, artIndex, platzId, charge, chargeIndex, mandant);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PpsBdeMaFmArtLpChargenItem GetItem(int buchungsId, short artIndex, int platzId, string charge, short chargeIndex, short mandant)
        {
            // Reads the committed batch row.
            return PpsBdeMaFmArtLpChargenItem.Fetch(this.Adapter, buchungsId, artIndex, platzId, charge, chargeIndex, mandant, false);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PpsBdeMaFmArtLpChargenItem GetItem(int buchungsId, short artIndex, int platzId, string charge, short chargeIndex, short mandant, bool uncommittedSnapshot)
        {
            // True allows reading an uncommitted snapshot of the batch row.
            return PpsBdeMaFmArtLpChargenItem.Fetch(this.Adapter, buchungsId, artIndex, platzId, charge, chargeIndex, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Deletes the record that is identified with the primary keys of the entity.
        /// </summary>
        /// <returns>True if the record was deleted.</returns>
        public bool Delete(int buchungsId, short artIndex, int platzId, string charge, short chargeIndex, short mandant)
        {
            // All six key parts must match; otherwise false is returned.
            return PpsBdeMaFmArtLpChargenItem.Delete(this.Adapter, buchungsId, artIndex, platzId, charge, chargeIndex, mandant);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PpsBdeMaFmArtLpChargenSet GetList(short mandant)
        {
            // Lists every batch row of the company.
            return PpsBdeMaFmArtLpChargenSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PpsBdeMaFmArtLpChargenSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return PpsBdeMaFmArtLpChargenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Returns all batches and charge indexes for one booking, index and place; the charge and
        /// its index are left open.
        /// </summary>
        public PpsBdeMaFmArtLpChargenSet GetList(int buchungsId, short artIndex, int platzId, short mandant, bool uncommittedSnapshot)
        {
            // The argument order follows the item key with the charge parts removed.
            return PpsBdeMaFmArtLpChargenSet.Fetch(this.Adapter, buchungsId, artIndex, platzId, mandant, uncommittedSnapshot);
        }
    }
}
