namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Data Access Factory for PKonfigAktionsCodesFactory
    /// </summary>
    public class PKonfigAktionsCodesFactory : EntityFactory<PKonfigAktionsCodesItem, PKonfigAktionsCodesSet>
    {
        /// <summary>
        /// Initializes a new instance of the PKonfigAktionsCodesFactory class, using a specified data adapter.
        /// </summary>
        /// <param name="adapter">IEntityAdapter object which is used for all data access operations.</param>
        public PKonfigAktionsCodesFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new item.
        /// </summary>
        public PKonfigAktionsCodesItem Create(short aktion, string userName)
        {
            // The key is the action together with the user name, so one action can hold one code
            // per user.
            return PKonfigAktionsCodesItem.Create(this.Adapter, aktion, userName);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PKonfigAktionsCodesItem GetItem(short aktion, string userName)
        {
            // Reads the committed code for this action and user.
            return PKonfigAktionsCodesItem.Fetch(this.Adapter, aktion, userName, false);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PKonfigAktionsCodesItem GetItem(short aktion, string userName, bool uncommittedSnapshot)
        {
            // True allows reading an uncommitted snapshot of the code.
            return PKonfigAktionsCodesItem.Fetch(this.Adapter, aktion, userName, uncommittedSnapshot);
        }

        /// <summary>
        /// Deletes the record that is identified with the primary keys of the entity.
        /// </summary>
        /// <returns>True if the record was deleted.</returns>
        public bool Delete(short aktion, string userName)
        {
            // Both the action and the user name must match for a record to be removed; otherwise
            // false is returned.
            return PKonfigAktionsCodesItem.Delete(this.Adapter, aktion, userName);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PKonfigAktionsCodesSet GetList()
        {
            // Lists codes for all actions and users, with no company filter.
            return PKonfigAktionsCodesSet.Fetch(this.Adapter, false);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PKonfigAktionsCodesSet GetList(bool uncommittedSnapshot)
        {
            // Same list, read from an uncommitted snapshot when the flag is true.
            return PKonfigAktionsCodesSet.Fetch(this.Adapter, uncommittedSnapshot);
        }
    }
}
