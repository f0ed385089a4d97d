#pragma warning disable 1717, 1591
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories {
    /// <summary>
    /// Represents the factory to work with entities of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenFibuItem"/> type.
    /// </summary>
    public class PpsRueckmeldungenFibuFactory : EntityFactory<PpsRueckmeldungenFibuItem, PpsRueckmeldungenFibuSet> {
        /// <summary>
        /// Initializes a new instance of the <see cref="PpsRueckmeldungenFibuFactory"/> class with the specified adapter.
        /// </summary>
        /// <param name="adapter">The entity adapter to use for database access.</param>
        public PpsRueckmeldungenFibuFactory(IEntityAdapter adapter)
                : base(adapter) {
        }
        /// <summary>
        /// Creates a new <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenFibuItem"/> instance.
        /// </summary>
        public PpsRueckmeldungenFibuItem Create(int rueckmeldungID, int fibuTan, short mandant) {
            // The key is feedback id, fibuTan and company. One feedback may have several such rows
            // that differ by fibuTan.
            return PpsRueckmeldungenFibuItem.Create(this.Adapter, rueckmeldungID, fibuTan, mandant);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenFibuItem"/> instance.
        /// </summary>
        public PpsRueckmeldungenFibuItem GetItem(int rueckmeldungID, int fibuTan, short mandant) {
           // This overload always fixes uncommittedSnapshot to false. The first two parameters are
           // both int, so their order must be kept.
           return PpsRueckmeldungenFibuItem.Fetch(this.Adapter, rueckmeldungID, fibuTan, mandant, false);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenFibuItem"/> instance.
        /// </summary>
        public PpsRueckmeldungenFibuItem GetItem(int rueckmeldungID, int fibuTan, short mandant, bool uncommittedSnapshot) {
            // All three key parts must match.
            return PpsRueckmeldungenFibuItem.Fetch(this.Adapter, rueckmeldungID, fibuTan, mandant, uncommittedSnapshot);
        }
        /// <summary>
        /// Deletes an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenFibuItem"/> instance.
        /// </summary>
        public bool Delete(int rueckmeldungID, int fibuTan, short mandant) {
            // Only the row with this exact fibuTan is addressed, not all rows of the feedback.
            return PpsRueckmeldungenFibuItem.Delete(this.Adapter, rueckmeldungID, fibuTan, mandant);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenFibuSet"/> instance.
        /// </summary>
        public PpsRueckmeldungenFibuSet GetList(short mandant) {
            // This lists all such rows of one company.
            return PpsRueckmeldungenFibuSet.Fetch(this.Adapter, mandant, false);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenFibuSet"/> instance.
        /// </summary>
        public PpsRueckmeldungenFibuSet GetList(short mandant, bool uncommittedSnapshot) {
            return PpsRueckmeldungenFibuSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
#pragma warning restore 1717, 1591
