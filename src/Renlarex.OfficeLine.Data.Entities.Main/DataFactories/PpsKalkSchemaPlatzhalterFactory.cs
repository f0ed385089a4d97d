#pragma warning disable 1717, 1591
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories {
    /// <summary>
    /// Represents the factory to work with entities of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKalkSchemaPlatzhalterItem"/> type.
    /// </summary>
    public class PpsKalkSchemaPlatzhalterFactory : EntityFactory<PpsKalkSchemaPlatzhalterItem, PpsKalkSchemaPlatzhalterSet> {
        /// <summary>
        /// Initializes a new instance of the <see cref="PpsKalkSchemaPlatzhalterFactory"/> class with the specified adapter.
        /// </summary>
        /// <param name="adapter">The entity adapter to use for database access.</param>
        public PpsKalkSchemaPlatzhalterFactory(IEntityAdapter adapter)
                : base(adapter) {
        }
        /// <summary>
        /// Creates a new <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKalkSchemaPlatzhalterItem"/> instance.
        /// </summary>
        public PpsKalkSchemaPlatzhalterItem Create(string platzhalter, short mandant) {
            // The key is the placeholder string together with the company number, so the same
            // placeholder can exist once per company. Arguments are handed on in the same order as
            // this method declares them.
            return PpsKalkSchemaPlatzhalterItem.Create(this.Adapter, platzhalter, mandant);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKalkSchemaPlatzhalterItem"/> instance.
        /// </summary>
        public PpsKalkSchemaPlatzhalterItem GetItem(string platzhalter, short mandant) {
           // This overload always passes false for uncommittedSnapshot. Callers that must see rows
           // written but not yet committed need the three-argument overload instead.
           return PpsKalkSchemaPlatzhalterItem.Fetch(this.Adapter, platzhalter, mandant, false);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKalkSchemaPlatzhalterItem"/> instance.
        /// </summary>
        public PpsKalkSchemaPlatzhalterItem GetItem(string platzhalter, short mandant, bool uncommittedSnapshot) {
            // The item is found by both key parts; a matching placeholder under another company
            // number is not this record.
            return PpsKalkSchemaPlatzhalterItem.Fetch(this.Adapter, platzhalter, mandant, uncommittedSnapshot);
        }
        /// <summary>
        /// Deletes an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKalkSchemaPlatzhalterItem"/> instance.
        /// </summary>
        public bool Delete(string platzhalter, short mandant) {
            // The bool result comes straight from the entity's own Delete, so its meaning is
            // whatever that method reports for a missing or removed row.
            return PpsKalkSchemaPlatzhalterItem.Delete(this.Adapter, platzhalter, mandant);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKalkSchemaPlatzhalterSet"/> instance.
        /// </summary>
        public PpsKalkSchemaPlatzhalterSet GetList(short mandant) {
            // The list is limited to one company; there is no overload here that lists across all
            // companies.
            return PpsKalkSchemaPlatzhalterSet.Fetch(this.Adapter, mandant, false);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKalkSchemaPlatzhalterSet"/> instance.
        /// </summary>
        public PpsKalkSchemaPlatzhalterSet GetList(short mandant, bool uncommittedSnapshot) {
            return PpsKalkSchemaPlatzhalterSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
#pragma warning restore 1717, 1591
