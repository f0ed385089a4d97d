#pragma warning disable 1717, 1591
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories {
    /// <summary>
    /// Represents the factory to work with entities of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenSerienNrItem"/> type.
    /// </summary>
    public class PpsRueckmeldungenSerienNrFactory : EntityFactory<PpsRueckmeldungenSerienNrItem, PpsRueckmeldungenSerienNrSet> {
        /// <summary>
        /// Initializes a new instance of the <see cref="PpsRueckmeldungenSerienNrFactory"/> class with the specified adapter.
        /// </summary>
        /// <param name="adapter">The entity adapter to use for database access.</param>
        public PpsRueckmeldungenSerienNrFactory(IEntityAdapter adapter)
                : base(adapter) {
        }
        /// <summary>
        /// Creates a new <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenSerienNrItem"/> instance.
        /// </summary>
        public PpsRueckmeldungenSerienNrItem Create(int rueckmeldungID, int batchID, string seriennummer, short mandant, int platzID, short splitIndex) {
            // The key has six parts: feedback, batch, serial number, company, slot and split
            // index. The same serial number can occur under another slot or split.
            return PpsRueckmeldungenSerienNrItem.Create(this.Adapter, rueckmeldungID, batchID, seriennummer, mandant, platzID, splitIndex);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenSerienNrItem"/> instance.
        /// </summary>
        public PpsRueckmeldungenSerienNrItem GetItem(int rueckmeldungID, int batchID, string seriennummer, short mandant, int platzID, short splitIndex) {
           // This overload always fixes uncommittedSnapshot to false. The shorts mandant and
           // splitIndex, and the ints, must each keep their position.
           return PpsRueckmeldungenSerienNrItem.Fetch(this.Adapter, rueckmeldungID, batchID, seriennummer, mandant, platzID, splitIndex, false);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenSerienNrItem"/> instance.
        /// </summary>
        public PpsRueckmeldungenSerienNrItem GetItem(int rueckmeldungID, int batchID, string seriennummer, short mandant, int platzID, short splitIndex, bool uncommittedSnapshot) {
            // Every one of the six parts must match for a hit.
            return PpsRueckmeldungenSerienNrItem.Fetch(this.Adapter, rueckmeldungID, batchID, seriennummer, mandant, platzID, splitIndex, uncommittedSnapshot);
        }
        /// <summary>
        /// Deletes an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenSerienNrItem"/> instance.
        /// </summary>
        public bool Delete(int rueckmeldungID, int batchID, string seriennummer, short mandant, int platzID, short splitIndex) {
            // Only one serial row is addressed; the other serials of the same batch remain.
            return PpsRueckmeldungenSerienNrItem.Delete(this.Adapter, rueckmeldungID, batchID, seriennummer, mandant, platzID, splitIndex);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenSerienNrSet"/> instance.
        /// </summary>
        public PpsRueckmeldungenSerienNrSet GetList(short mandant) {
            // This lists all serial rows of one company; there is no filter by feedback here.
            return PpsRueckmeldungenSerienNrSet.Fetch(this.Adapter, mandant, false);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRueckmeldungenSerienNrSet"/> instance.
        /// </summary>
        public PpsRueckmeldungenSerienNrSet GetList(short mandant, bool uncommittedSnapshot) {
            return PpsRueckmeldungenSerienNrSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
#pragma warning restore 1717, 1591
