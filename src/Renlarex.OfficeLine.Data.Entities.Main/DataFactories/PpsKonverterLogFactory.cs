#pragma warning disable 1717, 1591
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories {
    /// <summary>
    /// Represents the factory to work with entities of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKonverterLogItem"/> type.
    /// </summary>
    public class PpsKonverterLogFactory : EntityFactory<PpsKonverterLogItem, PpsKonverterLogSet> {
        /// <summary>
        /// Initializes a new instance of the <see cref="PpsKonverterLogFactory"/> class with the specified adapter.
        /// </summary>
        /// <param name="adapter">The entity adapter to use for database access.</param>
        public PpsKonverterLogFactory(IEntityAdapter adapter)
                : base(adapter) {
        }
        /// <summary>
        /// Creates a new <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKonverterLogItem"/> instance.
        /// </summary>
        public PpsKonverterLogItem Create(int logID, short mandant) {
            // A log entry is keyed by log id plus company number, so equal log ids under different
            // companies are distinct rows.
            return PpsKonverterLogItem.Create(this.Adapter, logID, mandant);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKonverterLogItem"/> instance.
        /// </summary>
        public PpsKonverterLogItem GetItem(int logID, short mandant) {
           // This overload always fixes uncommittedSnapshot to false.
           return PpsKonverterLogItem.Fetch(this.Adapter, logID, mandant, false);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKonverterLogItem"/> instance.
        /// </summary>
        public PpsKonverterLogItem GetItem(int logID, short mandant, bool uncommittedSnapshot) {
            // The company number must match as well as the log id.
            return PpsKonverterLogItem.Fetch(this.Adapter, logID, mandant, uncommittedSnapshot);
        }
        /// <summary>
        /// Deletes an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKonverterLogItem"/> instance.
        /// </summary>
        public bool Delete(int logID, short mandant) {
            // Only the single entry with this id in this company is addressed.
            return PpsKonverterLogItem.Delete(this.Adapter, logID, mandant);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKonverterLogSet"/> instance.
        /// </summary>
        public PpsKonverterLogSet GetList(short mandant) {
            // The list returns the whole log of one company; no range or date filter is offered
            // here.
            return PpsKonverterLogSet.Fetch(this.Adapter, mandant, false);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKonverterLogSet"/> instance.
        /// </summary>
        public PpsKonverterLogSet GetList(short mandant, bool uncommittedSnapshot) {
            return PpsKonverterLogSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
#pragma warning restore 1717, 1591
