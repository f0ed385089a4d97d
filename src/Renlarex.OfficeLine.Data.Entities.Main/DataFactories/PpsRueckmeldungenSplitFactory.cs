#pragma warning disable 1717, 1591
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories {
    /// <summary>
    /// Represents the factory to work with entities of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenSplitItem"/> type.
    /// </summary>
    public class PpsRueckmeldungenSplitFactory : EntityFactory<PpsRueckmeldungenSplitItem, PpsRueckmeldungenSplitSet> {
        /// <summary>
        /// Initializes a new instance of the <see cref="PpsRueckmeldungenSplitFactory"/> class with the specified adapter.
        /// </summary>
        /// <param name="adapter">The entity adapter to use for database access.</param>
        public PpsRueckmeldungenSplitFactory(IEntityAdapter adapter)
                : base(adapter) {
        }
        /// <summary>
        /// Creates a new <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenSplitItem"/> instance.
        /// </summary>
        public PpsRueckmeldungenSplitItem Create(int rueckmeldungsID, int batchID, short splitIndex, string artikelnummer, short mandant) {
            // The first parameter is named rueckmeldungsID, not rueckmeldungID as in the sibling
            // factories. The key is feedback, batch, split index, article and company, so one
            // split index can hold several articles.
            return PpsRueckmeldungenSplitItem.Create(this.Adapter, rueckmeldungsID, batchID, splitIndex, artikelnummer, mandant);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenSplitItem"/> instance.
        /// </summary>
        public PpsRueckmeldungenSplitItem GetItem(int rueckmeldungsID, int batchID, short splitIndex, string artikelnummer, short mandant) {
           // This overload always fixes uncommittedSnapshot to false. The shorts splitIndex and
           // mandant are separated by the article string, so keep the declared order.
           return PpsRueckmeldungenSplitItem.Fetch(this.Adapter, rueckmeldungsID, batchID, splitIndex, artikelnummer, mandant, false);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenSplitItem"/> instance.
        /// </summary>
        public PpsRueckmeldungenSplitItem GetItem(int rueckmeldungsID, int batchID, short splitIndex, string artikelnummer, short mandant, bool uncommittedSnapshot) {
            // All five key parts must match.
            return PpsRueckmeldungenSplitItem.Fetch(this.Adapter, rueckmeldungsID, batchID, splitIndex, artikelnummer, mandant, uncommittedSnapshot);
        }
        /// <summary>
        /// Deletes an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenSplitItem"/> instance.
        /// </summary>
        public bool Delete(int rueckmeldungsID, int batchID, short splitIndex, string artikelnummer, short mandant) {
            // Only the one article row of this split is addressed.
            return PpsRueckmeldungenSplitItem.Delete(this.Adapter, rueckmeldungsID, batchID, splitIndex, artikelnummer, mandant);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenSplitSet"/> instance.
        /// </summary>
        public PpsRueckmeldungenSplitSet GetList(short mandant) {
            // This lists all split rows of one company.
            return PpsRueckmeldungenSplitSet.Fetch(this.Adapter, mandant, false);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenSplitSet"/> instance.
        /// </summary>
        public PpsRueckmeldungenSplitSet GetList(short mandant, bool uncommittedSnapshot) {
            return PpsRueckmeldungenSplitSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
#pragma warning restore 1717, 1591
