#pragma warning disable 1717, 1591
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories {
    /// <summary>
    /// Represents the factory to work with entities of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKalkSchemaPosItem"/> type.
    /// </summary>
    public class PpsKalkSchemaPosFactory : EntityFactory<PpsKalkSchemaPosItem, PpsKalkSchemaPosSet> {
        /// <summary>
        /// Initializes a new instance of the <see cref="PpsKalkSchemaPosFactory"/> class with the specified adapter.
        /// </summary>
        /// <param name="adapter">The entity adapter to use for database access.</param>
        public PpsKalkSchemaPosFactory(IEntityAdapter adapter)
                : base(adapter) {
        }
        /// <summary>
        /// Creates a new <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKalkSchemaPosItem"/> instance.
        /// </summary>
        public PpsKalkSchemaPosItem Create(string kalkSchema, int schemaPosId, short mandant) {
            // The key has three parts: scheme name, position id and company number. Two positions
            // in one scheme must differ by schemaPosId.
            return PpsKalkSchemaPosItem.Create(this.Adapter, kalkSchema, schemaPosId, mandant);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKalkSchemaPosItem"/> instance.
        /// </summary>
        public PpsKalkSchemaPosItem GetItem(string kalkSchema, int schemaPosId, short mandant) {
           // This overload always fixes uncommittedSnapshot to false and otherwise matches the
           // four-argument overload.
           return PpsKalkSchemaPosItem.Fetch(this.Adapter, kalkSchema, schemaPosId, mandant, false);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKalkSchemaPosItem"/> instance.
        /// </summary>
        public PpsKalkSchemaPosItem GetItem(string kalkSchema, int schemaPosId, short mandant, bool uncommittedSnapshot) {
            // All three key parts must match; the scheme name alone does not identify a position.
            return PpsKalkSchemaPosItem.Fetch(this.Adapter, kalkSchema, schemaPosId, mandant, uncommittedSnapshot);
        }
        /// <summary>
        /// Deletes an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKalkSchemaPosItem"/> instance.
        /// </summary>
        public bool Delete(string kalkSchema, int schemaPosId, short mandant) {
            // The Delete call uses the same three-part key as Create and Fetch, so a caller must
            // know the position id, not just the scheme.
            return PpsKalkSchemaPosItem.Delete(this.Adapter, kalkSchema, schemaPosId, mandant);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKalkSchemaPosSet"/> instance.
        /// </summary>
        public PpsKalkSchemaPosSet GetList(short mandant) {
            return PpsKalkSchemaPosSet.Fetch(this.Adapter, mandant, false);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKalkSchemaPosSet"/> instance.
        /// </summary>
        public PpsKalkSchemaPosSet GetList(short mandant, bool uncommittedSnapshot) {
            // This lists every position of the company, across all schemes.
            return PpsKalkSchemaPosSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKalkSchemaPosSet"/> instance.
        /// </summary>
        public PpsKalkSchemaPosSet GetList(string kalkSchema, short mandant, bool uncommittedSnapshot) {
            // Unlike the other list overloads, this one narrows to a single scheme within the
            // company and has no variant without the snapshot flag.
            return PpsKalkSchemaPosSet.Fetch(this.Adapter, kalkSchema, mandant, uncommittedSnapshot);
        }
    }
}
#pragma warning restore 1717, 1591
