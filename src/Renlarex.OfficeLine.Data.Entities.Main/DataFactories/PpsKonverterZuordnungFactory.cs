#pragma warning disable 1717, 1591
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories {
    /// <summary>
    /// Represents the factory to work with entities of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKonverterZuordnungItem"/> type.
    /// </summary>
    public class PpsKonverterZuordnungFactory : EntityFactory<PpsKonverterZuordnungItem, PpsKonverterZuordnungSet> {
        /// <summary>
        /// Initializes a new instance of the <see cref="PpsKonverterZuordnungFactory"/> class with the specified adapter.
        /// </summary>
        /// <param name="adapter">The entity adapter to use for database access.</param>
        public PpsKonverterZuordnungFactory(IEntityAdapter adapter)
                : base(adapter) {
        }
        /// <summary>
        /// Creates a new <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKonverterZuordnungItem"/> instance.
        /// </summary>
        public PpsKonverterZuordnungItem Create(string konvertertyp, string konvertername, int importserverId, short mandant) {
            // The key is type, name, import server id and company. Note that type comes before
            // name here, the reverse of the order in the converter factory.
            return PpsKonverterZuordnungItem.Create(this.Adapter, konvertertyp, konvertername, importserverId, mandant);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKonverterZuordnungItem"/> instance.
        /// </summary>
        public PpsKonverterZuordnungItem GetItem(string konvertertyp, string konvertername, int importserverId, short mandant) {
           // This overload always fixes uncommittedSnapshot to false. The two leading strings are
           // type then name; swapping them compiles but misses the record.
           return PpsKonverterZuordnungItem.Fetch(this.Adapter, konvertertyp, konvertername, importserverId, mandant, false);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKonverterZuordnungItem"/> instance.
        /// </summary>
        public PpsKonverterZuordnungItem GetItem(string konvertertyp, string konvertername, int importserverId, short mandant, bool uncommittedSnapshot) {
            // All four key parts must match.
            return PpsKonverterZuordnungItem.Fetch(this.Adapter, konvertertyp, konvertername, importserverId, mandant, uncommittedSnapshot);
        }
        /// <summary>
        /// Deletes an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKonverterZuordnungItem"/> instance.
        /// </summary>
        public bool Delete(string konvertertyp, string konvertername, int importserverId, short mandant) {
            // The Delete call uses the same type-then-name order as Create here.
            return PpsKonverterZuordnungItem.Delete(this.Adapter, konvertertyp, konvertername, importserverId, mandant);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKonverterZuordnungSet"/> instance.
        /// </summary>
        public PpsKonverterZuordnungSet GetList(short mandant) {
            // This lists assignments for one company, across all converters and import servers.
            return PpsKonverterZuordnungSet.Fetch(this.Adapter, mandant, false);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKonverterZuordnungSet"/> instance.
        /// </summary>
        public PpsKonverterZuordnungSet GetList(short mandant, bool uncommittedSnapshot) {
            // This is the same as the one-argument overload, but the caller chooses the snapshot
            // mode.
            return PpsKonverterZuordnungSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKonverterZuordnungSet"/> instance.
        /// </summary>
        public PpsKonverterZuordnungSet GetList(string konvertername, string konvertertyp, bool uncommittedSnapshot) {
            // This filter takes name before type, the opposite of Create, GetItem and Delete in
            // this class. It takes no company number, so it returns matching assignments of every
            // company.
            return PpsKonverterZuordnungSet.Fetch(this.Adapter, konvertername, konvertertyp, uncommittedSnapshot);
        }
    }
}
#pragma warning restore 1717, 1591
