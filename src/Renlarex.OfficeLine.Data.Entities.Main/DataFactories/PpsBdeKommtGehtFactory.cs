namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Data Access Factory for PpsBdeKommtGehtFactory
    /// </summary>
    public class PpsBdeKommtGehtFactory : EntityFactory<PpsBdeKommtGehtItem, PpsBdeKommtGehtSet>
    {
        /// <summary>
        /// Initializes a new instance of the PpsBdeKommtGehtFactory class, using a specified data adapter.
        /// </summary>
        /// <param name="adapter">IEntityAdapter object which is used for all data access operations.</param>
        public PpsBdeKommtGehtFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new item.
        /// </summary>
        public PpsBdeKommtGehtItem Create(int buchungsId, short mandant)
        {
            // The booking id is keyed together with the company.
            return PpsBdeKommtGehtItem.Create(this.Adapter, buchungsId, mandant);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PpsBdeKommtGehtItem GetItem(int buchungsId, short mandant)
        {
            // Reads the committed booking.
            return PpsBdeKommtGehtItem.Fetch(this.Adapter, buchungsId, mandant, false);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PpsBdeKommtGehtItem GetItem(int buchungsId, short mandant, bool uncommittedSnapshot)
        {
            // True allows reading an uncommitted snapshot of the booking.
            return PpsBdeKommtGehtItem.Fetch(this.Adapter, buchungsId, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Deletes the record that is identified with the primary keys of the entity.
        /// </summary>
        /// <returns>True if the record was deleted.</returns>
        public bool Delete(int buchungsId, short mandant)
        {
            // Both the booking id and the company must match; otherwise false is returned.
            return PpsBdeKommtGehtItem.Delete(this.Adapter, buchungsId, mandant);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PpsBdeKommtGehtSet GetList(short mandant)
        {
            // Lists only the bookings of the given company.
            return PpsBdeKommtGehtSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PpsBdeKommtGehtSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // Same list, read from an uncommitted snapshot when the flag is true.
            return PpsBdeKommtGehtSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
