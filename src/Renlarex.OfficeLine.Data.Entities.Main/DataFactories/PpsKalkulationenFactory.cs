#pragma warning disable 1717, 1591
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories {
    /// <summary>
    /// Represents the factory to work with entities of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKalkulationenItem"/> type.
    /// </summary>
    public class PpsKalkulationenFactory : EntityFactory<PpsKalkulationenItem, PpsKalkulationenSet> {
        /// <summary>
        /// Initializes a new instance of the <see cref="PpsKalkulationenFactory"/> class with the specified adapter.
        /// </summary>
        /// <param name="adapter">The entity adapter to use for database access.</param>
        public PpsKalkulationenFactory(IEntityAdapter adapter)
                : base(adapter) {
        }
        /// <summary>
        /// Creates a new <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKalkulationenItem"/> instance.
        /// </summary>
        public PpsKalkulationenItem Create(int kalkId, int kalkIndex, short mandant) {
            // The key is calculation id, calculation index and company number. One kalkId can
            // therefore carry several rows that differ by kalkIndex.
            return PpsKalkulationenItem.Create(this.Adapter, kalkId, kalkIndex, mandant);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKalkulationenItem"/> instance.
        /// </summary>
        public PpsKalkulationenItem GetItem(int kalkId, int kalkIndex, short mandant) {
           // This overload always fixes uncommittedSnapshot to false.
           return PpsKalkulationenItem.Fetch(this.Adapter, kalkId, kalkIndex, mandant, false);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKalkulationenItem"/> instance.
        /// </summary>
        public PpsKalkulationenItem GetItem(int kalkId, int kalkIndex, short mandant, bool uncommittedSnapshot) {
            // Both kalkId and kalkIndex are needed; there is no lookup by kalkId alone in this
            // factory.
            return PpsKalkulationenItem.Fetch(this.Adapter, kalkId, kalkIndex, mandant, uncommittedSnapshot);
        }
        /// <summary>
        /// Deletes an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKalkulationenItem"/> instance.
        /// </summary>
        public bool Delete(int kalkId, int kalkIndex, short mandant) {
            // Only the row with the exact id and index is addressed; other indexes of the same
            // kalkId are not part of this call.
            return PpsKalkulationenItem.Delete(this.Adapter, kalkId, kalkIndex, mandant);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKalkulationenSet"/> instance.
        /// </summary>
        public PpsKalkulationenSet GetList(short mandant) {
            // The list covers every calculation and index of the given company.
            return PpsKalkulationenSet.Fetch(this.Adapter, mandant, false);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKalkulationenSet"/> instance.
        /// </summary>
        public PpsKalkulationenSet GetList(short mandant, bool uncommittedSnapshot) {
            return PpsKalkulationenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
#pragma warning restore 1717, 1591
