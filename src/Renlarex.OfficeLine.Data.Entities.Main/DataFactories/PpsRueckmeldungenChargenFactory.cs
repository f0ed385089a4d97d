#pragma warning disable 1717, 1591
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories {
    /// <summary>
    /// Represents the factory to work with entities of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenChargenItem"/> type.
    /// </summary>
    public class PpsRueckmeldungenChargenFactory : EntityFactory<PpsRueckmeldungenChargenItem, PpsRueckmeldungenChargenSet> {
        /// <summary>
        /// Initializes a new instance of the <see cref="PpsRueckmeldungenChargenFactory"/> class with the specified adapter.
        /// </summary>
        /// <param name="adapter">The entity adapter to use for database access.</param>
        public PpsRueckmeldungenChargenFactory(IEntityAdapter adapter)
                : base(adapter) {
        }
        /// <summary>
        /// Creates a new <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenChargenItem"/> instance.
        /// </summary>
        public PpsRueckmeldungenChargenItem Create(int rueckmeldungID, int batchID, string charge, short mandant, int platzID, short splitIndex, int bestandsID) {
            // The key has seven parts. The feedback, batch, batch text, company, slot, split index
            // and stock id together identify one batch row, so the same charge string can recur
            // under another slot, split or stock id.
            return PpsRueckmeldungenChargenItem.Create(this.Adapter, rueckmeldungID, batchID, charge, mandant, platzID, splitIndex, bestandsID);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenChargenItem"/> instance.
        /// </summary>
        public PpsRueckmeldungenChargenItem GetItem(int rueckmeldungID, int batchID, string charge, short mandant, int platzID, short splitIndex, int bestandsID) {
           // This overload always fixes uncommittedSnapshot to false. Five of the key parts are
           // int or short; the two shorts mandant and splitIndex, and the ints, could be swapped
           // without a compile error.
           return PpsRueckmeldungenChargenItem.Fetch(this.Adapter, rueckmeldungID, batchID, charge, mandant, platzID, splitIndex, bestandsID, false);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenChargenItem"/> instance.
        /// </summary>
        public PpsRueckmeldungenChargenItem GetItem(int rueckmeldungID, int batchID, string charge, short mandant, int platzID, short splitIndex, int bestandsID, bool uncommittedSnapshot) {
            // Every one of the seven parts must match for a hit.
            return PpsRueckmeldungenChargenItem.Fetch(this.Adapter, rueckmeldungID, batchID, charge, mandant, platzID, splitIndex, bestandsID, uncommittedSnapshot);
        }
        /// <summary>
        /// Deletes an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenChargenItem"/> instance.
        /// </summary>
        public bool Delete(int rueckmeldungID, int batchID, string charge, short mandant, int platzID, short splitIndex, int bestandsID) {
            // Deleting one row leaves the other rows of the same feedback and batch in place.
            return PpsRueckmeldungenChargenItem.Delete(this.Adapter, rueckmeldungID, batchID, charge, mandant, platzID, splitIndex, bestandsID);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenChargenSet"/> instance.
        /// </summary>
        public PpsRueckmeldungenChargenSet GetList(short mandant) {
            // This lists all batch rows of one company; there is no filter by feedback id here.
            return PpsRueckmeldungenChargenSet.Fetch(this.Adapter, mandant, false);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenChargenSet"/> instance.
        /// </summary>
        public PpsRueckmeldungenChargenSet GetList(short mandant, bool uncommittedSnapshot) {
            return PpsRueckmeldungenChargenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
#pragma warning restore 1717, 1591
