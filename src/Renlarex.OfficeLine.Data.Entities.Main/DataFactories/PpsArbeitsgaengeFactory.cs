namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Data Access Factory for PpsArbeitsgaengeFactory
    /// </summary>
    public class PpsArbeitsgaengeFactory : EntityFactory<PpsArbeitsgaengeItem, PpsArbeitsgaengeSet>
    {
        /// <summary>
        /// Initializes a new instance of the PpsArbeitsgaengeFactory class, using a specified data adapter.
        /// </summary>
        /// <param name="adapter">IEntityAdapter object which is used for all data access operations.</param>
        public PpsArbeitsgaengeFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new item.
        /// </summary>
        public PpsArbeitsgaengeItem Create(string arbeitsgangnummer, short mandant)
        {
            // The work step number is only unique within a company, so the company is part of the
            // key.
            return PpsArbeitsgaengeItem.Create(this.Adapter, arbeitsgangnummer, mandant);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PpsArbeitsgaengeItem GetItem(string arbeitsgangnummer, short mandant)
        {
            // Reads the committed work step.
            return PpsArbeitsgaengeItem.Fetch(this.Adapter, arbeitsgangnummer, mandant, false);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PpsArbeitsgaengeItem GetItem(string arbeitsgangnummer, short mandant, bool uncommittedSnapshot)
        {
            // True allows reading an uncommitted snapshot of the work step.
            return PpsArbeitsgaengeItem.Fetch(this.Adapter, arbeitsgangnummer, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Deletes the record that is identified with the primary keys of the entity.
        /// </summary>
        /// <returns>True if the record was deleted.</returns>
        public bool Delete(string arbeitsgangnummer, short mandant)
        {
            // Both the number and the company must match; otherwise false is returned.
            return PpsArbeitsgaengeItem.Delete(this.Adapter, arbeitsgangnummer, mandant);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PpsArbeitsgaengeSet GetList(short mandant)
        {
            // Lists only the work steps of the given company.
            return PpsArbeitsgaengeSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PpsArbeitsgaengeSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // Same list, read from an uncommitted snapshot when the flag is true.
            return PpsArbeitsgaengeSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
