namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Data Access Factory for PpsBdeMaFmArtLpSerienNrFactory
    /// </summary>
    public class PpsBdeMaFmArtLpSerienNrFactory : EntityFactory<PpsBdeMaFmArtLpSerienNrItem, PpsBdeMaFmArtLpSerienNrSet>
    {
        /// <summary>
        /// Initializes a new instance of the PpsBdeMaFmArtLpSerienNrFactory class, using a specified data adapter.
        /// </summary>
        /// <param name="adapter">IEntityAdapter object which is used for all data access operations.</param>
        public PpsBdeMaFmArtLpSerienNrFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new item.
        /// </summary>
        public PpsBdeMaFmArtLpSerienNrItem Create(int buchungsId, short artIndex, int platzId, string serienNr, short mandant)
        {
            // The serial number is part of the key, so each serial number is stored as its own row
            // under a booking, index and place.
            return PpsBdeMaFmArtLpSerienNrItem.Create(this.Adapter, buchungsId, artIndex, platzId, serienNr, mandant);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PpsBdeMaFmArtLpSerienNrItem GetItem(int buchungsId, short artIndex, int platzId, string serienNr, short mandant)
        {
            // Reads the committed serial number row.
            return PpsBdeMaFmArtLpSerienNrItem.Fetch(this.Adapter, buchungsId, artIndex, platzId, serienNr, mandant, false);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PpsBdeMaFmArtLpSerienNrItem GetItem(int buchungsId, short artIndex, int platzId, string serienNr, short mandant, bool uncommittedSnapshot)
        {
            // True allows reading an uncommitted snapshot of the row.
            return PpsBdeMaFmArtLpSerienNrItem.Fetch(this.Adapter, buchungsId, artIndex, platzId, serienNr, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Deletes the record that is identified with the primary keys of the entity.
        /// </summary>
        /// <returns>True if the record was deleted.</returns>
        public bool Delete(int buchungsId, short artIndex, int platzId, string serienNr, short mandant)
        {
            // All five key parts must match; otherwise false is returned.
            return PpsBdeMaFmArtLpSerienNrItem.Delete(this.Adapter, buchungsId, artIndex, platzId, serienNr, mandant);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PpsBdeMaFmArtLpSerienNrSet GetList(short mandant)
        {
            // Lists the serial numbers of the whole company.
            return PpsBdeMaFmArtLpSerienNrSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PpsBdeMaFmArtLpSerienNrSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return PpsBdeMaFmArtLpSerienNrSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Returns every serial number for one booking, index and place; only the serial number is
        /// left open.
        /// </summary>
        public PpsBdeMaFmArtLpSerienNrSet GetList(int buchungsId, short artIndex, int platzId, short mandant, bool uncommittedSnapshot)
        {
            // The argument order follows the item key without the serial number.
            return PpsBdeMaFmArtLpSerienNrSet.Fetch(this.Adapter, buchungsId, artIndex, platzId, mandant, uncommittedSnapshot);
        }
    }
}
