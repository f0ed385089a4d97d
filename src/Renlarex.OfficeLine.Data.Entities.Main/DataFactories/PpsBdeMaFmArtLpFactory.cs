namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Data Access Factory for PpsBdeMaFmArtLpFactory
    /// </summary>
    public class PpsBdeMaFmArtLpFactory : EntityFactory<PpsBdeMaFmArtLpItem, PpsBdeMaFmArtLpSet>
    {
        /// <summary>
        /// Initializes a new instance of the PpsBdeMaFmArtLpFactory class, using a specified data adapter.
        /// </summary>
        /// <param name="adapter">IEntityAdapter object which is used for all data access operations.</param>
        public PpsBdeMaFmArtLpFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new item.
        /// </summary>
        public PpsBdeMaFmArtLpItem Create(int buchungsId, short artIndex, int platzId, short mandant)
        {
            // The place id extends the booking and index key, so one indexed row can span several
            // places.
            return PpsBdeMaFmArtLpItem.Create(this.Adapter, buchungsId, artIndex, platzId, mandant);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PpsBdeMaFmArtLpItem GetItem(int buchungsId, short artIndex, int platzId, short mandant)
        {
            // Reads the committed place row.
            return PpsBdeMaFmArtLpItem.Fetch(this.Adapter, buchungsId, artIndex, platzId, mandant, false);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PpsBdeMaFmArtLpItem GetItem(int buchungsId, short artIndex, int platzId, short mandant, bool uncommittedSnapshot)
        {
            // True allows reading an uncommitted snapshot of the place row.
            return PpsBdeMaFmArtLpItem.Fetch(this.Adapter, buchungsId, artIndex, platzId, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Deletes the record that is identified with the primary keys of the entity.
        /// </summary>
        /// <returns>True if the record was deleted.</returns>
        public bool Delete(int buchungsId, short artIndex, int platzId, short mandant)
        {
            // All four key parts must match; otherwise false is returned.
            return PpsBdeMaFmArtLpItem.Delete(this.Adapter, buchungsId, artIndex, platzId, mandant);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PpsBdeMaFmArtLpSet GetList(short mandant)
        {
            // Lists the place rows of the whole company.
            return PpsBdeMaFmArtLpSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PpsBdeMaFmArtLpSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return PpsBdeMaFmArtLpSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Returns every place of one booking and index, leaving out only the place id.
        /// </summary>
        public PpsBdeMaFmArtLpSet GetList(int buchungsId, short artIndex, short mandant, bool uncommittedSnapshot)
        {
            // The argument order follows the item key without the place id.
            return PpsBdeMaFmArtLpSet.Fetch(this.Adapter, buchungsId, artIndex, mandant, uncommittedSnapshot);
        }
    }
}
