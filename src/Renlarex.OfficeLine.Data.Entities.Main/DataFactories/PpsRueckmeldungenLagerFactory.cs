#pragma warning disable 1717, 1591
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories {
    /// <summary>
    /// Represents the factory to work with entities of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenLagerItem"/> type.
    /// </summary>
    public class PpsRueckmeldungenLagerFactory : EntityFactory<PpsRueckmeldungenLagerItem, PpsRueckmeldungenLagerSet> {
        /// <summary>
        /// Initializes a new instance of the <see cref="PpsRueckmeldungenLagerFactory"/> class with the specified adapter.
        /// </summary>
        /// <param name="adapter">The entity adapter to use for database access.</param>
        public PpsRueckmeldungenLagerFactory(IEntityAdapter adapter)
                : base(adapter) {
        }
        /// <summary>
        /// Creates a new <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenLagerItem"/> instance.
        /// </summary>
        public PpsRueckmeldungenLagerItem Create(int rueckmeldungID, int batchID, int platzID, short mandant, short splitIndex) {
            // The key is feedback, batch, slot, company and split index. The same slot can appear
            // once per split of a batch.
            return PpsRueckmeldungenLagerItem.Create(this.Adapter, rueckmeldungID, batchID, platzID, mandant, splitIndex);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenLagerItem"/> instance.
        /// </summary>
        public PpsRueckmeldungenLagerItem GetItem(int rueckmeldungID, int batchID, int platzID, short mandant, short splitIndex) {
           // This overload always fixes uncommittedSnapshot to false. The three leading ints can
           // be swapped without a compile error, so their order must match the entity.
           return PpsRueckmeldungenLagerItem.Fetch(this.Adapter, rueckmeldungID, batchID, platzID, mandant, splitIndex, false);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenLagerItem"/> instance.
        /// </summary>
        public PpsRueckmeldungenLagerItem GetItem(int rueckmeldungID, int batchID, int platzID, short mandant, short splitIndex, bool uncommittedSnapshot) {
            // All five key parts must match.
            return PpsRueckmeldungenLagerItem.Fetch(this.Adapter, rueckmeldungID, batchID, platzID, mandant, splitIndex, uncommittedSnapshot);
        }
        /// <summary>
        /// Deletes an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenLagerItem"/> instance.
        /// </summary>
        public bool Delete(int rueckmeldungID, int batchID, int platzID, short mandant, short splitIndex) {
            // Only one slot and split combination is addressed; other splits of the batch are
            // untouched.
            return PpsRueckmeldungenLagerItem.Delete(this.Adapter, rueckmeldungID, batchID, platzID, mandant, splitIndex);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenLagerSet"/> instance.
        /// </summary>
        public PpsRueckmeldungenLagerSet GetList(short mandant) {
            // This lists all storage rows of one company.
            return PpsRueckmeldungenLagerSet.Fetch(this.Adapter, mandant, false);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenLagerSet"/> instance.
        /// </summary>
        public PpsRueckmeldungenLagerSet GetList(short mandant, bool uncommittedSnapshot) {
            return PpsRueckmeldungenLagerSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
#pragma warning restore 1717, 1591
