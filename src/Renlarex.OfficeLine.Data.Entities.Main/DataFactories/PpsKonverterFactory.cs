#pragma warning disable 1717, 1591
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories {
    /// <summary>
    /// Represents the factory to work with entities of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKonverterItem"/> type.
    /// </summary>
    public class PpsKonverterFactory : EntityFactory<PpsKonverterItem, PpsKonverterSet> {
        /// <summary>
        /// Initializes a new instance of the <see cref="PpsKonverterFactory"/> class with the specified adapter.
        /// </summary>
        /// <param name="adapter">The entity adapter to use for database access.</param>
        public PpsKonverterFactory(IEntityAdapter adapter)
                : base(adapter) {
        }
        /// <summary>
        /// Creates a new <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKonverterItem"/> instance.
        /// </summary>
        public PpsKonverterItem Create(string konvertername, string konvertertyp) {
            // Converters carry no company number. The key is name plus type, and records are
            // shared across companies.
            return PpsKonverterItem.Create(this.Adapter, konvertername, konvertertyp);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKonverterItem"/> instance.
        /// </summary>
        public PpsKonverterItem GetItem(string konvertername, string konvertertyp) {
           // This overload always fixes uncommittedSnapshot to false. Name comes before type here;
           // both are strings, so swapping them compiles but finds another key.
           return PpsKonverterItem.Fetch(this.Adapter, konvertername, konvertertyp, false);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKonverterItem"/> instance.
        /// </summary>
        public PpsKonverterItem GetItem(string konvertername, string konvertertyp, bool uncommittedSnapshot) {
            // The two strings are passed on in the order name, then type.
            return PpsKonverterItem.Fetch(this.Adapter, konvertername, konvertertyp, uncommittedSnapshot);
        }
        /// <summary>
        /// Deletes an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKonverterItem"/> instance.
        /// </summary>
        public bool Delete(string konvertername, string konvertertyp) {
            // The Delete call takes the same name-then-type order as Create and Fetch.
            return PpsKonverterItem.Delete(this.Adapter, konvertername, konvertertyp);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKonverterSet"/> instance.
        /// </summary>
        public PpsKonverterSet GetList() {
            // With no company number, this returns all converters with the default snapshot
            // setting of false.
            return PpsKonverterSet.Fetch(this.Adapter, false);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKonverterSet"/> instance.
        /// </summary>
        public PpsKonverterSet GetList(bool uncommittedSnapshot) {
            // This is the only list overload in the module that takes no company number.
            return PpsKonverterSet.Fetch(this.Adapter, uncommittedSnapshot);
        }
    }
}
#pragma warning restore 1717, 1591
