namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Data Access Factory for PpsArbeitsplaetzeFactory
    /// </summary>
    public class PpsArbeitsplaetzeFactory : EntityFactory<PpsArbeitsplaetzeItem, PpsArbeitsplaetzeSet>
    {
        /// <summary>
        /// Initializes a new instance of the PpsArbeitsplaetzeFactory class, using a specified data adapter.
        /// </summary>
        /// <param name="adapter">IEntityAdapter object which is used for all data access operations.</param>
        public PpsArbeitsplaetzeFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new item.
        /// </summary>
        public PpsArbeitsplaetzeItem Create(string arbeitsplatznummer, short mandant)
        {
            // The workstation number is only unique within a company, so the company is part of
            // the key.
            return PpsArbeitsplaetzeItem.Create(this.Adapter, arbeitsplatznummer, mandant);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PpsArbeitsplaetzeItem GetItem(string arbeitsplatznummer, short mandant)
        {
            // Reads the committed workstation.
            return PpsArbeitsplaetzeItem.Fetch(this.Adapter, arbeitsplatznummer, mandant, false);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PpsArbeitsplaetzeItem GetItem(string arbeitsplatznummer, short mandant, bool uncommittedSnapshot)
        {
            // True allows reading an uncommitted snapshot of the workstation.
            return PpsArbeitsplaetzeItem.Fetch(this.Adapter, arbeitsplatznummer, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Deletes the record that is identified with the primary keys of the entity.
        /// </summary>
        /// <returns>True if the record was deleted.</returns>
        public bool Delete(string arbeitsplatznummer, short mandant)
        {
            // Both the number and the company must match; otherwise false is returned.
            return PpsArbeitsplaetzeItem.Delete(this.Adapter, arbeitsplatznummer, mandant);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PpsArbeitsplaetzeSet GetList(short mandant)
        {
            // Lists only the workstations of the given company.
            return PpsArbeitsplaetzeSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PpsArbeitsplaetzeSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // Same list, read from an uncommitted snapshot when the flag is true.
            return PpsArbeitsplaetzeSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
