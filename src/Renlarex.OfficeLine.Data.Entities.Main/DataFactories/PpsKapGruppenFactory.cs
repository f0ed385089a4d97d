#pragma warning disable 1717, 1591
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories {
    /// <summary>
    /// Represents the factory to work with entities of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKapGruppenItem"/> type.
    /// </summary>
    public class PpsKapGruppenFactory : EntityFactory<PpsKapGruppenItem, PpsKapGruppenSet> {
        /// <summary>
        /// Initializes a new instance of the <see cref="PpsKapGruppenFactory"/> class with the specified adapter.
        /// </summary>
        /// <param name="adapter">The entity adapter to use for database access.</param>
        public PpsKapGruppenFactory(IEntityAdapter adapter)
                : base(adapter) {
        }
        /// <summary>
        /// Creates a new <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKapGruppenItem"/> instance.
        /// </summary>
        public PpsKapGruppenItem Create(short mandant, string kapGruppe) {
            // Here the company number comes first, ahead of the group name, unlike most factories
            // in this module. Swapping arguments of different types would not compile, but the
            // order still has to match the entity's Create.
            return PpsKapGruppenItem.Create(this.Adapter, mandant, kapGruppe);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKapGruppenItem"/> instance.
        /// </summary>
        public PpsKapGruppenItem GetItem(short mandant, string kapGruppe) {
           // This overload always fixes uncommittedSnapshot to false.
           return PpsKapGruppenItem.Fetch(this.Adapter, mandant, kapGruppe, false);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKapGruppenItem"/> instance.
        /// </summary>
        public PpsKapGruppenItem GetItem(short mandant, string kapGruppe, bool uncommittedSnapshot) {
            // A capacity group is identified by company plus group name only.
            return PpsKapGruppenItem.Fetch(this.Adapter, mandant, kapGruppe, uncommittedSnapshot);
        }
        /// <summary>
        /// Deletes an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKapGruppenItem"/> instance.
        /// </summary>
        public bool Delete(short mandant, string kapGruppe) {
            // The record is addressed by the same two-part key as Create and Fetch.
            return PpsKapGruppenItem.Delete(this.Adapter, mandant, kapGruppe);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKapGruppenSet"/> instance.
        /// </summary>
        public PpsKapGruppenSet GetList(short mandant) {
            // The list returns every capacity group of one company.
            return PpsKapGruppenSet.Fetch(this.Adapter, mandant, false);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKapGruppenSet"/> instance.
        /// </summary>
        public PpsKapGruppenSet GetList(short mandant, bool uncommittedSnapshot) {
            return PpsKapGruppenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
#pragma warning restore 1717, 1591
