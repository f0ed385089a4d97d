#pragma warning disable 1717, 1591
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories {
    /// <summary>
    /// Represents the factory to work with entities of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenAGPositionenItem"/> type.
    /// </summary>
    public class PpsRessourcenAGPositionenFactory : EntityFactory<PpsRessourcenAGPositionenItem, PpsRessourcenAGPositionenSet> {
        /// <summary>
        /// Initializes a new instance of the <see cref="PpsRessourcenAGPositionenFactory"/> class with the specified adapter.
        /// </summary>
        /// <param name="adapter">The entity adapter to use for database access.</param>
        public PpsRessourcenAGPositionenFactory(IEntityAdapter adapter)
                : base(adapter) {
        }
        /// <summary>
        /// Creates a new <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenAGPositionenItem"/> instance.
        /// </summary>
        public PpsRessourcenAGPositionenItem Create(int belAGPosID, short mandant) {
            // The key is the position id plus company number.
            return PpsRessourcenAGPositionenItem.Create(this.Adapter, belAGPosID, mandant);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenAGPositionenItem"/> instance.
        /// </summary>
        public PpsRessourcenAGPositionenItem GetItem(int belAGPosID, short mandant) {
           // This overload always fixes uncommittedSnapshot to false.
           return PpsRessourcenAGPositionenItem.Fetch(this.Adapter, belAGPosID, mandant, false);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenAGPositionenItem"/> instance.
        /// </summary>
        public PpsRessourcenAGPositionenItem GetItem(int belAGPosID, short mandant, bool uncommittedSnapshot) {
            // Both the position id and the company number must match.
            return PpsRessourcenAGPositionenItem.Fetch(this.Adapter, belAGPosID, mandant, uncommittedSnapshot);
        }
        /// <summary>
        /// Deletes an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenAGPositionenItem"/> instance.
        /// </summary>
        public bool Delete(int belAGPosID, short mandant) {
            // Only the row with this belAGPosID in this company is addressed.
            return PpsRessourcenAGPositionenItem.Delete(this.Adapter, belAGPosID, mandant);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenAGPositionenSet"/> instance.
        /// </summary>
        public PpsRessourcenAGPositionenSet GetList(short mandant) {
            // This lists all positions of one company.
            return PpsRessourcenAGPositionenSet.Fetch(this.Adapter, mandant, false);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenAGPositionenSet"/> instance.
        /// </summary>
        public PpsRessourcenAGPositionenSet GetList(short mandant, bool uncommittedSnapshot) {
            // This is the same as the one-argument overload, but the caller chooses the snapshot
            // mode.
            return PpsRessourcenAGPositionenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenAGPositionenSet"/> instance.
        /// </summary>
        public PpsRessourcenAGPositionenSet GetList(short mandant, int belPosID, bool uncommittedSnapshot) {
            // This filter takes belPosID, which is a different value from the key belAGPosID, and
            // returns every row linked to that position within the company. The company comes
            // first here, unlike in the key methods.
            return PpsRessourcenAGPositionenSet.Fetch(this.Adapter, mandant, belPosID, uncommittedSnapshot);
        }
    }
}
#pragma warning restore 1717, 1591
