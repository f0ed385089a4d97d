#pragma warning disable 1717, 1591
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories {
    /// <summary>
    /// Represents the factory to work with entities of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenkopfItem"/> type.
    /// </summary>
    public class PpsRessourcenkopfFactory : EntityFactory<PpsRessourcenkopfItem, PpsRessourcenkopfSet> {
        /// <summary>
        /// Initializes a new instance of the <see cref="PpsRessourcenkopfFactory"/> class with the specified adapter.
        /// </summary>
        /// <param name="adapter">The entity adapter to use for database access.</param>
        public PpsRessourcenkopfFactory(IEntityAdapter adapter)
                : base(adapter) {
        }
        /// <summary>
        /// Creates a new <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenkopfItem"/> instance.
        /// </summary>
        public PpsRessourcenkopfItem Create(string artikelnummer, int auspraegungID, string variante, short mandant) {
            // The key is article number, characteristic id, variant and company. The same article
            // can have several rows that differ by auspraegungID or variante.
            return PpsRessourcenkopfItem.Create(this.Adapter, artikelnummer, auspraegungID, variante, mandant);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenkopfItem"/> instance.
        /// </summary>
        public PpsRessourcenkopfItem GetItem(string artikelnummer, int auspraegungID, string variante, short mandant) {
           // This overload always fixes uncommittedSnapshot to false. The two strings
           // artikelnummer and variante are separated by the int, so they cannot be swapped by
           // accident without a compile error.
           return PpsRessourcenkopfItem.Fetch(this.Adapter, artikelnummer, auspraegungID, variante, mandant, false);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenkopfItem"/> instance.
        /// </summary>
        public PpsRessourcenkopfItem GetItem(string artikelnummer, int auspraegungID, string variante, short mandant, bool uncommittedSnapshot) {
            // All four key parts must match; the article number alone is not enough.
            return PpsRessourcenkopfItem.Fetch(this.Adapter, artikelnummer, auspraegungID, variante, mandant, uncommittedSnapshot);
        }
        /// <summary>
        /// Deletes an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenkopfItem"/> instance.
        /// </summary>
        public bool Delete(string artikelnummer, int auspraegungID, string variante, short mandant) {
            // Only the exact article, characteristic and variant combination is addressed.
            return PpsRessourcenkopfItem.Delete(this.Adapter, artikelnummer, auspraegungID, variante, mandant);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenkopfSet"/> instance.
        /// </summary>
        public PpsRessourcenkopfSet GetList(short mandant) {
            // This lists all header rows of one company.
            return PpsRessourcenkopfSet.Fetch(this.Adapter, mandant, false);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenkopfSet"/> instance.
        /// </summary>
        public PpsRessourcenkopfSet GetList(short mandant, bool uncommittedSnapshot) {
            return PpsRessourcenkopfSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
#pragma warning restore 1717, 1591
