#pragma warning disable 1717, 1591
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories {
    /// <summary>
    /// Represents the factory to work with entities of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKapGruppenRessourcenItem"/> type.
    /// </summary>
    public class PpsKapGruppenRessourcenFactory : EntityFactory<PpsKapGruppenRessourcenItem, PpsKapGruppenRessourcenSet> {
        /// <summary>
        /// Initializes a new instance of the <see cref="PpsKapGruppenRessourcenFactory"/> class with the specified adapter.
        /// </summary>
        /// <param name="adapter">The entity adapter to use for database access.</param>
        public PpsKapGruppenRessourcenFactory(IEntityAdapter adapter)
                : base(adapter) {
        }
        /// <summary>
        /// Creates a new <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKapGruppenRessourcenItem"/> instance.
        /// </summary>
        public PpsKapGruppenRessourcenItem Create(short mandant, short ressourceTyp, string ressourceNummer, string kapGruppe) {
            // The key has four parts: company, resource type, resource number and group. The same
            // resource number can be assigned to several groups, or appear under several resource
            // types.
            return PpsKapGruppenRessourcenItem.Create(this.Adapter, mandant, ressourceTyp, ressourceNummer, kapGruppe);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKapGruppenRessourcenItem"/> instance.
        /// </summary>
        public PpsKapGruppenRessourcenItem GetItem(short mandant, short ressourceTyp, string ressourceNummer, string kapGruppe) {
           // This overload always fixes uncommittedSnapshot to false. The two string parameters
           // ressourceNummer and kapGruppe sit side by side, so swapping them still compiles but
           // looks up a different key.
           return PpsKapGruppenRessourcenItem.Fetch(this.Adapter, mandant, ressourceTyp, ressourceNummer, kapGruppe, false);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKapGruppenRessourcenItem"/> instance.
        /// </summary>
        public PpsKapGruppenRessourcenItem GetItem(short mandant, short ressourceTyp, string ressourceNummer, string kapGruppe, bool uncommittedSnapshot) {
            // All four key parts must match for a hit.
            return PpsKapGruppenRessourcenItem.Fetch(this.Adapter, mandant, ressourceTyp, ressourceNummer, kapGruppe, uncommittedSnapshot);
        }
        /// <summary>
        /// Deletes an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKapGruppenRessourcenItem"/> instance.
        /// </summary>
        public bool Delete(short mandant, short ressourceTyp, string ressourceNummer, string kapGruppe) {
            // Only one assignment of a resource to one group is addressed. Other groups holding
            // the same resource are untouched by this call.
            return PpsKapGruppenRessourcenItem.Delete(this.Adapter, mandant, ressourceTyp, ressourceNummer, kapGruppe);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKapGruppenRessourcenSet"/> instance.
        /// </summary>
        public PpsKapGruppenRessourcenSet GetList(short mandant) {
            // The list covers all assignments of the company; this factory has no filter by group
            // or resource.
            return PpsKapGruppenRessourcenSet.Fetch(this.Adapter, mandant, false);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsKapGruppenRessourcenSet"/> instance.
        /// </summary>
        public PpsKapGruppenRessourcenSet GetList(short mandant, bool uncommittedSnapshot) {
            return PpsKapGruppenRessourcenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
#pragma warning restore 1717, 1591
