namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Data Access Factory for PKonfigAktionenFactory
    /// </summary>
    public class PKonfigAktionenFactory : EntityFactory<PKonfigAktionenItem, PKonfigAktionenSet>
    {
        /// <summary>
        /// Initializes a new instance of the PKonfigAktionenFactory class, using a specified data adapter.
        /// </summary>
        /// <param name="adapter">IEntityAdapter object which is used for all data access operations.</param>
        public PKonfigAktionenFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new item.
        /// </summary>
        public PKonfigAktionenItem Create(short aktion)
        {
            // The action number alone is the key, so these records are not kept per company.
            return PKonfigAktionenItem.Create(this.Adapter, aktion);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PKonfigAktionenItem GetItem(short aktion)
        {
            // Reads the committed state; the overload below differs only in the snapshot flag.
            return PKonfigAktionenItem.Fetch(this.Adapter, aktion, false);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PKonfigAktionenItem GetItem(short aktion, bool uncommittedSnapshot)
        {
            // True allows reading an uncommitted snapshot of the action.
            return PKonfigAktionenItem.Fetch(this.Adapter, aktion, uncommittedSnapshot);
        }

        /// <summary>
        /// Deletes the record that is identified with the primary keys of the entity.
        /// </summary>
        /// <returns>True if the record was deleted.</returns>
        public bool Delete(short aktion)
        {
            // Returns false when no action with this number exists.
            return PKonfigAktionenItem.Delete(this.Adapter, aktion);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PKonfigAktionenSet GetList()
        {
            // Returns all actions with no company filter, since the key holds no company.
            return PKonfigAktionenSet.Fetch(this.Adapter, false);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PKonfigAktionenSet GetList(bool uncommittedSnapshot)
        {
            // Same list, read from an uncommitted snapshot when the flag is true.
            return PKonfigAktionenSet.Fetch(this.Adapter, uncommittedSnapshot);
        }
    }
}
