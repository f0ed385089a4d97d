#pragma warning disable 1717, 1591
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories {
    /// <summary>
    /// Represents the factory to work with entities of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenItem"/> type.
    /// </summary>
    public class PpsRueckmeldungenFactory : EntityFactory<PpsRueckmeldungenItem, PpsRueckmeldungenSet> {
        /// <summary>
        /// Initializes a new instance of the <see cref="PpsRueckmeldungenFactory"/> class with the specified adapter.
        /// </summary>
        /// <param name="adapter">The entity adapter to use for database access.</param>
        public PpsRueckmeldungenFactory(IEntityAdapter adapter)
                : base(adapter) {
        }
        /// <summary>
        /// Creates a new <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenItem"/> instance.
        /// </summary>
        public PpsRueckmeldungenItem Create(int rueckmeldungID, int batchID, short mandant) {
            // The key is feedback id, batch id and company, so one feedback can span several
            // batches.
            return PpsRueckmeldungenItem.Create(this.Adapter, rueckmeldungID, batchID, mandant);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenItem"/> instance.
        /// </summary>
        public PpsRueckmeldungenItem GetItem(int rueckmeldungID, int batchID, short mandant) {
           // This overload always fixes uncommittedSnapshot to false. rueckmeldungID and batchID
           // are both int, so swapping them compiles but addresses another row.
           return PpsRueckmeldungenItem.Fetch(this.Adapter, rueckmeldungID, batchID, mandant, false);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenItem"/> instance.
        /// </summary>
        public PpsRueckmeldungenItem GetItem(int rueckmeldungID, int batchID, short mandant, bool uncommittedSnapshot) {
            // All three key parts must match.
            return PpsRueckmeldungenItem.Fetch(this.Adapter, rueckmeldungID, batchID, mandant, uncommittedSnapshot);
        }
        /// <summary>
        /// Deletes an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenItem"/> instance.
        /// </summary>
        public bool Delete(int rueckmeldungID, int batchID, short mandant) {
            // Only the row for this feedback and batch is addressed. The dependent batch, serial,
            // storage and split records are handled by their own factories.
            return PpsRueckmeldungenItem.Delete(this.Adapter, rueckmeldungID, batchID, mandant);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenSet"/> instance.
        /// </summary>
        public PpsRueckmeldungenSet GetList(short mandant) {
            // This lists all feedback rows of one company.
            return PpsRueckmeldungenSet.Fetch(this.Adapter, mandant, false);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenSet"/> instance.
        /// </summary>
        public PpsRueckmeldungenSet GetList(short mandant, bool uncommittedSnapshot) {
            return PpsRueckmeldungenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
#pragma warning restore 1717, 1591
