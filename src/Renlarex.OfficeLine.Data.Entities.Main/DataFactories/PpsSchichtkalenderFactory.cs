#pragma warning disable 1717, 1591
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories {
    /// <summary>
    /// Represents the factory to work with entities of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsSchichtkalenderItem"/> type.
    /// </summary>
    public class PpsSchichtkalenderFactory : EntityFactory<PpsSchichtkalenderItem, PpsSchichtkalenderSet> {
        /// <summary>
        /// Initializes a new instance of the <see cref="PpsSchichtkalenderFactory"/> class with the specified adapter.
        /// </summary>
        /// <param name="adapter">The entity adapter to use for database access.</param>
        public PpsSchichtkalenderFactory(IEntityAdapter adapter)
                : base(adapter) {
        }
        /// <summary>
        /// Creates a new <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsSchichtkalenderItem"/> instance.
        /// </summary>
        public PpsSchichtkalenderItem Create(string planId, short mandant) {
            // A shift calendar is keyed by a string plan id plus company, so the same plan id may
            // exist in several companies.
            return PpsSchichtkalenderItem.Create(this.Adapter, planId, mandant);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsSchichtkalenderItem"/> instance.
        /// </summary>
        public PpsSchichtkalenderItem GetItem(string planId, short mandant) {
           // This overload always fixes uncommittedSnapshot to false.
           return PpsSchichtkalenderItem.Fetch(this.Adapter, planId, mandant, false);
        }
        /// <summary>
        /// Gets an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsSchichtkalenderItem"/> instance.
        /// </summary>
        public PpsSchichtkalenderItem GetItem(string planId, short mandant, bool uncommittedSnapshot) {
            // Both the plan id and the company number must match.
            return PpsSchichtkalenderItem.Fetch(this.Adapter, planId, mandant, uncommittedSnapshot);
        }
        /// <summary>
        /// Deletes an existing <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsSchichtkalenderItem"/> instance.
        /// </summary>
        public bool Delete(string planId, short mandant) {
            // Only the calendar of this company is addressed; one with the same plan id in another
            // company stays.
            return PpsSchichtkalenderItem.Delete(this.Adapter, planId, mandant);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsSchichtkalenderSet"/> instance.
        /// </summary>
        public PpsSchichtkalenderSet GetList(short mandant) {
            // This lists all shift calendars of one company.
            return PpsSchichtkalenderSet.Fetch(this.Adapter, mandant, false);
        }
        /// <summary>
        /// Gets a collection of <see cref="Renlarex.OfficeLine.Data.Entities.Main.PpsSchichtkalenderSet"/> instance.
        /// </summary>
        public PpsSchichtkalenderSet GetList(short mandant, bool uncommittedSnapshot) {
            return PpsSchichtkalenderSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
#pragma warning restore 1717, 1591
