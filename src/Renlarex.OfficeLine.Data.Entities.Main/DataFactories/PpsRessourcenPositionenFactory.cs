#pragma warning disable 1717, 1591
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories {
    /// <summary>
    /// Represents the factory to work with entities of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenPositionenItem"/> type.
    /// </summary>
    public class PpsRessourcenPositionenFactory : EntityFactory<PpsRessourcenPositionenItem, PpsRessourcenPositionenSet> {
        /// <summary>
        /// Initializes a new instance of the <see cref="PpsRessourcenPositionenFactory"/> class with the specified adapter.
        /// </summary>
        /// <param name="adapter">The entity adapter to use for database access.</param>
        public PpsRessourcenPositionenFactory(IEntityAdapter adapter)
                : base(adapter) {
        }
        /// <summary>
        /// Creates a new <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenPositionenItem"/> instance.
        /// </summary>
        public PpsRessourcenPositionenItem Create(short mandant, int belPosID) {
            // The company number comes first here, before the position id; the entity's Create
            // must take the same order.
            return PpsRessourcenPositionenItem.Create(this.Adapter, mandant, belPosID);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenPositionenItem"/> instance.
        /// </summary>
        public PpsRessourcenPositionenItem GetItem(short mandant, int belPosID) {
           // This overload always fixes uncommittedSnapshot to false.
           return PpsRessourcenPositionenItem.Fetch(this.Adapter, mandant, belPosID, false);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenPositionenItem"/> instance.
        /// </summary>
        public PpsRessourcenPositionenItem GetItem(short mandant, int belPosID, bool uncommittedSnapshot) {
            // A position is identified by company plus belPosID.
            return PpsRessourcenPositionenItem.Fetch(this.Adapter, mandant, belPosID, uncommittedSnapshot);
        }
        /// <summary>
        /// Deletes an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenPositionenItem"/> instance.
        /// </summary>
        public bool Delete(short mandant, int belPosID) {
            // The record is addressed by the same two-part key, company first.
            return PpsRessourcenPositionenItem.Delete(this.Adapter, mandant, belPosID);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenPositionenSet"/> instance.
        /// </summary>
        public PpsRessourcenPositionenSet GetList(short mandant) {
            // This lists all positions of one company.
            return PpsRessourcenPositionenSet.Fetch(this.Adapter, mandant, false);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenPositionenSet"/> instance.
        /// </summary>
        public PpsRessourcenPositionenSet GetList(short mandant, bool uncommittedSnapshot) {
            return PpsRessourcenPositionenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
#pragma warning restore 1717, 1591
