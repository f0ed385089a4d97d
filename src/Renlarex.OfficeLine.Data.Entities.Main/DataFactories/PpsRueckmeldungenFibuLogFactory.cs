#pragma warning disable 1717, 1591
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories {
    /// <summary>
    /// Represents the factory to work with entities of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenFibuLogItem"/> type.
    /// </summary>
    public class PpsRueckmeldungenFibuLogFactory : EntityFactory<PpsRueckmeldungenFibuLogItem, PpsRueckmeldungenFibuLogSet> {
        /// <summary>
        /// Initializes a new instance of the <see cref="PpsRueckmeldungenFibuLogFactory"/> class with the specified adapter.
        /// </summary>
        /// <param name="adapter">The entity adapter to use for database access.</param>
        public PpsRueckmeldungenFibuLogFactory(IEntityAdapter adapter)
                : base(adapter) {
        }
        /// <summary>
        /// Creates a new <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenFibuLogItem"/> instance.
        /// </summary>
        public PpsRueckmeldungenFibuLogItem Create(int logID, short mandant) {
            // A log entry is keyed by log id plus company number.
            return PpsRueckmeldungenFibuLogItem.Create(this.Adapter, logID, mandant);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenFibuLogItem"/> instance.
        /// </summary>
        public PpsRueckmeldungenFibuLogItem GetItem(int logID, short mandant) {
           // This overload always fixes uncommittedSnapshot to false.
           return PpsRueckmeldungenFibuLogItem.Fetch(this.Adapter, logID, mandant, false);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenFibuLogItem"/> instance.
        /// </summary>
        public PpsRueckmeldungenFibuLogItem GetItem(int logID, short mandant, bool uncommittedSnapshot) {
            // The company number must match as well as the log id.
            return PpsRueckmeldungenFibuLogItem.Fetch(this.Adapter, logID, mandant, uncommittedSnapshot);
        }
        /// <summary>
        /// Deletes an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenFibuLogItem"/> instance.
        /// </summary>
        public bool Delete(int logID, short mandant) {
            // Only the single entry with this id in this company is addressed.
            return PpsRueckmeldungenFibuLogItem.Delete(this.Adapter, logID, mandant);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenFibuLogSet"/> instance.
        /// </summary>
        public PpsRueckmeldungenFibuLogSet GetList(short mandant) {
            // The list returns the whole log of one company, unfiltered.
            return PpsRueckmeldungenFibuLogSet.Fetch(this.Adapter, mandant, false);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenFibuLogSet"/> instance.
        /// </summary>
        public PpsRueckmeldungenFibuLogSet GetList(short mandant, bool uncommittedSnapshot) {
            return PpsRueckmeldungenFibuLogSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
#pragma warning restore 1717, 1591
