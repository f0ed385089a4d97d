#pragma warning disable 1717, 1591
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories {
    /// <summary>
    /// Represents the factory to work with entities of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenbelegungItem"/> type.
    /// </summary>
    public class PpsRessourcenbelegungFactory : EntityFactory<PpsRessourcenbelegungItem, PpsRessourcenbelegungSet> {
        /// <summary>
        /// Initializes a new instance of the <see cref="PpsRessourcenbelegungFactory"/> class with the specified adapter.
        /// </summary>
        /// <param name="adapter">The entity adapter to use for database access.</param>
        public PpsRessourcenbelegungFactory(IEntityAdapter adapter)
                : base(adapter) {
        }
        /// <summary>
        /// Creates a new <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenbelegungItem"/> instance.
        /// </summary>
        public PpsRessourcenbelegungItem Create(int belegungID, short mandant) {
            // An assignment is keyed by its id plus company number.
            return PpsRessourcenbelegungItem.Create(this.Adapter, belegungID, mandant);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenbelegungItem"/> instance.
        /// </summary>
        public PpsRessourcenbelegungItem GetItem(int belegungID, short mandant) {
           // This overload always fixes uncommittedSnapshot to false.
           return PpsRessourcenbelegungItem.Fetch(this.Adapter, belegungID, mandant, false);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenbelegungItem"/> instance.
        /// </summary>
        public PpsRessourcenbelegungItem GetItem(int belegungID, short mandant, bool uncommittedSnapshot) {
            // Both the assignment id and the company number must match.
            return PpsRessourcenbelegungItem.Fetch(this.Adapter, belegungID, mandant, uncommittedSnapshot);
        }
        /// <summary>
        /// Deletes an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenbelegungItem"/> instance.
        /// </summary>
        public bool Delete(int belegungID, short mandant) {
            // Only the single assignment in this company is addressed.
            return PpsRessourcenbelegungItem.Delete(this.Adapter, belegungID, mandant);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenbelegungSet"/> instance.
        /// </summary>
        public PpsRessourcenbelegungSet GetList(short mandant) {
            // This lists all assignments of one company, with no filter by resource or period.
            return PpsRessourcenbelegungSet.Fetch(this.Adapter, mandant, false);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenbelegungSet"/> instance.
        /// </summary>
        public PpsRessourcenbelegungSet GetList(short mandant, bool uncommittedSnapshot) {
            // The list is read with the snapshot mode the caller supplies.
            return PpsRessourcenbelegungSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
#pragma warning restore 1717, 1591
