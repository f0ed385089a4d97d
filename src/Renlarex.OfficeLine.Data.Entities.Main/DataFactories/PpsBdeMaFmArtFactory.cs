namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Data Access Factory for PpsBdeMaFmArtFactory
    /// </summary>
    public class PpsBdeMaFmArtFactory : EntityFactory<PpsBdeMaFmArtItem, PpsBdeMaFmArtSet>
    {
        /// <summary>
        /// Initializes a new instance of the PpsBdeMaFmArtFactory class, using a specified data adapter.
        /// </summary>
        /// <param name="adapter">IEntityAdapter object which is used for all data access operations.</param>
        public PpsBdeMaFmArtFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new item.
        /// </summary>
        public PpsBdeMaFmArtItem Create(int buchungsId, short artIndex, short mandant)
        {
            // The index sits between the booking and the company, so one booking can hold several
            // indexed rows.
            return PpsBdeMaFmArtItem.Create(this.Adapter, buchungsId, artIndex, mandant);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PpsBdeMaFmArtItem GetItem(int buchungsId, short artIndex, short mandant)
        {
            // Reads the committed row.
            return PpsBdeMaFmArtItem.Fetch(this.Adapter, buchungsId, artIndex, mandant, false);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PpsBdeMaFmArtItem GetItem(int buchungsId, short artIndex, short mandant, bool uncommittedSnapshot)
        {
            // True allows reading an uncommitted snapshot of the row.
            return PpsBdeMaFmArtItem.Fetch(this.Adapter, buchungsId, artIndex, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Deletes the record that is identified with the primary keys of the entity.
        /// </summary>
        /// <returns>True if the record was deleted.</returns>
        public bool Delete(int buchungsId, short artIndex, short mandant)
        {
            // All three key parts must match; otherwise false is returned.
            return PpsBdeMaFmArtItem.Delete(this.Adapter, buchungsId, artIndex, mandant);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PpsBdeMaFmArtSet GetList(short mandant)
        {
            // Lists the rows of every booking in the company.
            return PpsBdeMaFmArtSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PpsBdeMaFmArtSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return PpsBdeMaFmArtSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Returns all indexed rows of one booking, leaving out only the index of the key.
        /// </summary>
        public PpsBdeMaFmArtSet GetList(int buchungsId, short mandant, bool uncommittedSnapshot)
        {
            // Takes the booking and the company in the same order as the item key.
            return PpsBdeMaFmArtSet.Fetch(this.Adapter, buchungsId, mandant, uncommittedSnapshot);
        }
    }
}
